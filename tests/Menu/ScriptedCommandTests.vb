Imports Belrirel.Libraries.Animation
Imports Xunit

''' <summary>
''' The animation script's commands. The target element stays Nothing: WPF does not run here.
''' </summary>
Public Class ScriptedCommandTests

    ' The menu's Hide script, "00:00:00:000 Canvas>FadeOut(00:00:01:000)|00:00:02:000 Notify(Exited)",
    ' as ParseScriptItem hands its two commands on.
    <Fact>
    Public Sub HideScriptCommandsKeepTheirTimesAndArguments()
        Dim fadeOut As New ScriptedCommand(TimeSpan.Zero, Nothing, "FadeOut(00:00:01:000)")
        Dim notify As New ScriptedCommand(New TimeSpan(0, 0, 0, 2, 0), Nothing, "Notify(Exited)")

        Assert.Equal("FadeOut", fadeOut.Command)
        Assert.Equal({"00:00:01:000"}, fadeOut.Arguments)
        Assert.Equal(TimeSpan.Zero, fadeOut.BeginTime)
        Assert.Equal("Notify", notify.Command)
        Assert.Equal("Exited", notify.Arguments.Last)
        Assert.Equal(TimeSpan.FromSeconds(2), notify.BeginTime)
    End Sub

    ' Every comma splits, so a site-of-origin pack URI leaves its path as the fourth argument
    ' (which PLAYSOUND reads) and the volume last; empty brackets give one empty argument.
    <Fact>
    Public Sub ArgumentsSplitOnEveryComma()
        Dim createImage As New ScriptedCommand(TimeSpan.Zero, Nothing, "CreateImage(MyCursor,/A;component/B.png,10,20,13,20,100)")
        Dim playSound As New ScriptedCommand(TimeSpan.Zero, Nothing, "PlaySound(pack://siteoforigin:,,,/Sounds/Ding.wav,80)")
        Dim hide As New ScriptedCommand(TimeSpan.Zero, Nothing, "HIDE()")

        Assert.Equal(7, createImage.Arguments.Count)
        Assert.Equal("/A;component/B.png", createImage.Arguments(1))
        Assert.Equal("100", createImage.Arguments(6))
        Assert.Equal("pack://siteoforigin:", playSound.Arguments(0))
        Assert.Equal("/Sounds/Ding.wav", playSound.Arguments(3))
        Assert.Equal("80", playSound.Arguments.Last)
        Assert.Equal("HIDE", hide.Command)
        Assert.Equal({""}, hide.Arguments)
    End Sub

End Class

' Carries five text settings as one notifying value: each setter stores into its private field and
' then raises PropertyChanged with the property's name. MenuItem copies these values to and from
' its text blocks through TitleFont and DescriptionFont. No setter compares old and new values, so
' assigning the same value still raises the event.
Imports System.ComponentModel
Imports System.Windows.Media
Imports System.Windows

Public Class Font
    Implements INotifyPropertyChanged

#Region "Properties"

    Public Event PropertyChanged(ByVal sender As Object, ByVal e As PropertyChangedEventArgs) Implements INotifyPropertyChanged.PropertyChanged

    Private _fontFamily As FontFamily
    Public Property FontFamily() As FontFamily
        Get
            Return _fontFamily
        End Get
        Set(ByVal value As FontFamily)
            _fontFamily = value

            OnPropertyChanged(New PropertyChangedEventArgs("FontFamily"))
        End Set
    End Property

    ''' <summary>
    ''' Defaults to 0 until set, and WPF rejects a font size of 0 on a text element, so a Font
    ''' handed to MenuItem needs this set first.
    ''' </summary>
    Private _fontSize As Double
    Public Property FontSize() As Double
        Get
            Return _fontSize
        End Get
        Set(ByVal value As Double)
            _fontSize = value

            OnPropertyChanged(New PropertyChangedEventArgs("FontSize"))
        End Set
    End Property

    Private _fontStretch As FontStretch
    Public Property FontStretch() As FontStretch
        Get
            Return _fontStretch
        End Get
        Set(ByVal value As FontStretch)
            _fontStretch = value

            OnPropertyChanged(New PropertyChangedEventArgs("FontStretch"))
        End Set
    End Property

    Private _fontStyle As FontStyle
    Public Property FontStyle() As FontStyle
        Get
            Return _fontStyle
        End Get
        Set(ByVal value As FontStyle)
            _fontStyle = value

            OnPropertyChanged(New PropertyChangedEventArgs("FontStyle"))
        End Set
    End Property

    Private _fontWeight As FontWeight
    Public Property FontWeight() As FontWeight
        Get
            Return _fontWeight
        End Get
        Set(ByVal value As FontWeight)
            _fontWeight = value

            OnPropertyChanged(New PropertyChangedEventArgs("FontWeight"))
        End Set
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' Raised synchronously on the caller's thread. The name each setter passes must match its
    ''' property for bindings to refresh.
    ''' </summary>
    Protected Sub OnPropertyChanged(ByVal e As PropertyChangedEventArgs)
        RaiseEvent PropertyChanged(Me, e)
    End Sub

#End Region

End Class

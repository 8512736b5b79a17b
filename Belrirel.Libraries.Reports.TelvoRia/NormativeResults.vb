Imports Belrirel.Libraries.Data.EDMs.BelrirelMain

''' <summary>
''' Holds every figure for the working-memory page as shared String fields. The methods take no
''' arguments and return nothing; each one writes its own field. Inside a Try, any failure leaves
''' the field empty instead of throwing. Fields keep their values between reports, so if a method is
''' not called for the next student, the previous student's figure stays in place.
''' </summary>
Friend Module NormativeResults

    ''' <summary>
    ''' Written by WordRecallStandardScore and read by the Word Recall band, centile and
    ''' age-equivalent methods, which all treat empty as "no score". Besides empty it can hold
    ''' digits such as "104", the text "0", or a value led by "&gt;" such as "&gt;139"; the readers
    ''' strip "&gt;" and "&lt;" before parsing. While WordRecallStandardScore runs, the field
    ''' briefly holds the whole result Data and then the whole table row Data, until the age-band
    ''' cell replaces them.
    ''' </summary>
    Friend _wordRecallStandardScore As String = String.Empty
    ''' <summary>
    ''' Band text in the form "low-high", such as "92-104". WordRecallConfidenceBand builds it from
    ''' the standard score and a half-width. It is empty when the standard score is empty or any
    ''' step fails.
    ''' </summary>
    Friend _wordRecallConfidenceBand As String = String.Empty
    ''' <summary>
    ''' Centile as text. It is "1" below 65 and "99" above 135; in between it is the cell read from
    ''' the shared StandardScoreToCentile row.
    ''' </summary>
    Friend _wordRecallCentileScore As String = String.Empty
    ''' <summary>
    ''' Cell text read from the Word Recall age-equivalent row, under a key built from the raw
    ''' score. It is stored as read, with no parsing.
    ''' </summary>
    Friend _wordRecallAgeEquivalent As String = String.Empty
    ''' <summary>
    ''' Has two writers. WordRecallStandardScore fills it from the first Word Recall result and
    ''' WordRecallRawScore from the last, so whichever runs later decides the value.
    ''' WordRecallAgeEquivalent and WorkingMemoryCompositeRawScore both parse it as a whole number.
    ''' </summary>
    Friend _wordRecallRawScore As String = String.Empty
    ''' <summary>
    ''' Short date text of the last Word Recall result of the test, in the current culture's format,
    ''' or empty.
    ''' </summary>
    Friend _wordRecallTestDate As String = String.Empty
    ''' <summary>
    ''' "years:months" text such as "9:4". It is "Error" when the result is dated before the date of
    ''' birth, and empty when the test has no Word Recall result.
    ''' </summary>
    Friend _wordRecallTestAge As String = String.Empty
    Friend _wordRecallMemorySpanItems As String = String.Empty
    Friend _wordRecallAverageTimeSeconds As String = String.Empty

    ''' <summary>
    ''' Plays the same role as _wordRecallStandardScore, for Pattern Recall. Scores of 139 or more
    ''' are held as "&gt;139", and the pattern band, centile and age-equivalent methods go empty
    ''' when this field is empty.
    ''' </summary>
    Friend _patternRecallStandardScore As String = String.Empty
    ''' <summary>
    ''' "low-high" band text built by PatternRecallConfidenceBand from the pattern standard score
    ''' and the PatternRecall half-width.
    ''' </summary>
    Friend _patternRecallConfidenceBand As String = String.Empty
    ''' <summary>
    ''' Centile text from the shared StandardScoreToCentile row, or "1" and "99" at the two ends of
    ''' the ladder.
    ''' </summary>
    Friend _patternRecallCentileScore As String = String.Empty
    ''' <summary>
    ''' Cell read from the PatternRecall age-equivalent row, keyed by the raw score or by "&lt;17"
    ''' or "&gt;36".
    ''' </summary>
    Friend _patternRecallAgeEquivalent As String = String.Empty
    ''' <summary>
    ''' Set from PATTERNS_SCORE by PatternRecallStandardScore (first result) and by
    ''' PatternRecallRawScore (last result). It is the only raw score that
    ''' WorkingMemoryCompositeRawScore scales by 30/66 before adding.
    ''' </summary>
    Friend _patternRecallRawScore As String = String.Empty
    ''' <summary>
    ''' Short date text of the last Pattern Recall result of the test.
    ''' </summary>
    Friend _patternRecallTestDate As String = String.Empty
    ''' <summary>
    ''' "years:months", "Error" or empty, computed from the first Pattern Recall result of the test.
    ''' </summary>
    Friend _patternRecallTestAge As String = String.Empty
    Friend _patternRecallMemorySpanItems As String = String.Empty
    Friend _patternRecallAverageTimeSeconds As String = String.Empty

    ''' <summary>
    ''' Plays the same role for Counting Recall. High values are held as "&gt;128" here rather than
    ''' "&gt;139".
    ''' </summary>
    Friend _countingRecallStandardScore As String = String.Empty
    ''' <summary>
    ''' "low-high" band text built by CountingRecallConfidenceBand.
    ''' </summary>
    Friend _countingRecallConfidenceBand As String = String.Empty
    ''' <summary>
    ''' Centile text from the shared StandardScoreToCentile row; a "&gt;128" score reads the cell
    ''' keyed "128".
    ''' </summary>
    Friend _countingRecallCentileScore As String = String.Empty
    ''' <summary>
    ''' Cell read from the CountingRecall age-equivalent row, keyed by the raw score or by "&lt;5"
    ''' or "&gt;16".
    ''' </summary>
    Friend _countingRecallAgeEquivalent As String = String.Empty
    ''' <summary>
    ''' Set from COUNTING_SCORE by CountingRecallStandardScore and by CountingRecallRawScore. It is
    ''' added unscaled into the composite raw score.
    ''' </summary>
    Friend _countingRecallRawScore As String = String.Empty
    ''' <summary>
    ''' Short date text of the last Counting Recall result, passed through CDate and back to text.
    ''' WorkingMemoryProcessingSpeedTestDate copies it as it stands.
    ''' </summary>
    Friend _countingRecallTestDate As String = String.Empty
    ''' <summary>
    ''' "years:months", "Error" or empty, computed from the first Counting Recall result of the
    ''' test.
    ''' </summary>
    Friend _countingRecallTestAge As String = String.Empty
    Friend _countingRecallMemorySpanItems As String = String.Empty
    Friend _countingRecallAverageTimeSeconds As String = String.Empty

    ''' <summary>
    ''' Composite standard score, looked up from the two-digit composite raw score and the student's
    ''' age band. It can be digits, "0", or a value led by "&gt;" such as "&gt;115" or "&gt;140".
    ''' </summary>
    Friend _workingMemoryCompositeStandardScore As String = String.Empty
    ''' <summary>
    ''' "low-high" band text built from the composite standard score and the WorkingMemoryComposite
    ''' half-width.
    ''' </summary>
    Friend _workingMemoryCompositeConfidenceBand As String = String.Empty
    ''' <summary>
    ''' Centile text for the composite, read from the same StandardScoreToCentile row as the
    ''' individual tests.
    ''' </summary>
    Friend _workingMemoryCompositeCentileScore As String = String.Empty
    ''' <summary>
    ''' Two-digit text from Format "00", such as "36" or "05". Three methods exit with an empty
    ''' result while it is empty: the composite standard score, the composite age equivalent and the
    ''' processing speed age equivalent.
    ''' </summary>
    Friend _workingMemoryCompositeRawScore As String = String.Empty
    ''' <summary>
    ''' Cell read from the composite age-equivalent row, keyed by the two-digit raw score or by
    ''' "&lt;22" or "&gt;48".
    ''' </summary>
    Friend _workingMemoryCompositeAgeEquivalent As String = String.Empty
    Friend _workingMemoryCompositeTestDate As String = String.Empty

    ''' <summary>
    ''' Standard score for processing speed. Unlike the other standard scores, it becomes "0" rather
    ''' than empty when the raw score is missing, so its band and centile are still produced.
    ''' </summary>
    Friend _workingMemoryProcessingSpeedStandardScore As String = String.Empty
    ''' <summary>
    ''' "low-high" band text. Its lower end is written as "0" when the band would go below zero.
    ''' </summary>
    Friend _workingMemoryProcessingSpeedConfidenceBand As String = String.Empty
    ''' <summary>
    ''' Centile text for processing speed. A "0" standard score gives "1".
    ''' </summary>
    Friend _workingMemoryProcessingSpeedCentileScore As String = String.Empty
    ''' <summary>
    ''' Cell read from the processing speed age-equivalent row, keyed by the raw score text or by
    ''' "&lt;0.44", "&gt;0.76" or "&lt;7:0".
    ''' </summary>
    Friend _workingMemoryProcessingSpeedAgeEquivalent As String = String.Empty
    ''' <summary>
    ''' Log-ratio text formatted "0.00", such as "1.40" or "-0.22". While
    ''' WorkingMemoryProcessingSpeedRawScore runs, it also holds intermediate text: the timing value
    ''' and then the percent value.
    ''' </summary>
    Friend _workingMemoryProcessingSpeedRawScore As String = String.Empty
    ''' <summary>
    ''' Copy of _countingRecallTestDate, taken at the moment WorkingMemoryProcessingSpeedTestDate
    ''' runs.
    ''' </summary>
    Friend _workingMemoryProcessingSpeedTestDate As String = String.Empty
    ''' <summary>
    ''' "years:months" computed from the CountingRecall date stored in the test's own Data, or
    ''' "Error", or empty.
    ''' </summary>
    Friend _workingMemoryProcessingSpeedTestAge As String = String.Empty

    ''' <summary>
    ''' Must run before WordRecallConfidenceBand, WordRecallCentileScore and
    ''' WordRecallAgeEquivalent. Each of those returns empty when _wordRecallStandardScore is empty,
    ''' and the age equivalent also reads the raw score this method sets.
    ''' </summary>
    Public Sub WordRecallStandardScore()
        ' Copied once from ReportHeaderAndComments, so every comparison in this call sees the same
        ' band. The other standard-score methods read the shared field at each use instead. Band
        ' keys look like "13:00-13:05", with ">13:5" and "<7:0" standing for ages outside the
        ' table.
        Dim _ageBand As String = ReportHeaderAndComments._ageBand

        ' Covers every step after the age band is read. A failure part-way leaves the standard
        ' score empty, but _wordRecallRawScore keeps whatever was written before the failure, so
        ' the age equivalent and composite raw score can still be worked out from it.
        Try

            ' The whole Results table is loaded before filtering. Here TestId is compared with the
            ' test id as text.
            Dim wordRecallResults As List(Of Result) = (From r In _database.Results.ToList
                                                      Where r.TestId = ReportHeaderAndComments._testId.ToString _
                                                      AndAlso r.Name = "Word Recall"
                                                      Select r).ToList

            ' Only the first Word Recall result of the test feeds the standard score. Later
            ' results for the same test are not read here.
            If wordRecallResults.Count > 0 Then
                ' Get raw score from result.
                _wordRecallStandardScore = GetProperty(wordRecallResults.ElementAt(0), "Data")
                ' Also sets _wordRecallRawScore, from the first matching result.
                ' WordRecallRawScore reads the last matching result, so calling it afterwards
                ' replaces this value when a test has several Word Recall results.
                _wordRecallRawScore = GetPipeSeparatedValue(_wordRecallStandardScore, "WORDS_SCORE")

                ' The lookup row is the one whose Value equals the raw score text exactly. A raw
                ' score of "12" does not match a Value such as "12.0" or " 12". Calling ToString
                ' on a String gives back the same text.
                Dim wordRecallStandardScoreResource As List(Of Resource) = (From r In _database.Resources.ToList
                                                                            Where r.Name = "TelvoRia.WordRecall.StandardScore" _
                                                                            AndAlso r.Value = _wordRecallRawScore.ToString
                                                                            Select r).ToList

                ' If the table has no row for this raw score, the standard score stays empty. That
                ' in turn empties the band, centile and age equivalent.
                If wordRecallStandardScoreResource.Count > 0 Then
                    ' Get standard score.
                    _wordRecallStandardScore = wordRecallStandardScoreResource.ElementAt(0).Data
                    ' The matched row's Data holds one standard score per age band, keyed like
                    ' "13:00-13:05". The student's age band picks the cell.
                    _wordRecallStandardScore = GetPipeSeparatedValue(_wordRecallStandardScore, _ageBand)

                    ' An empty cell is handled by band. A student older than the last band
                    ' (">13:5") gets the 13:00-13:05 value prefixed with ">". A student younger
                    ' than the first band ("<7:0") gets ">140". Any other band gets "0".
                    If _wordRecallStandardScore = String.Empty Then
                        ' Age bands past the table's last column reuse the oldest column. A cell
                        ' of "118" under "13:00-13:05" gives ">118", which the band and centile
                        ' methods then parse as 118.
                        If _ageBand = ">13:5" Then
                            _wordRecallStandardScore = ">" & GetPipeSeparatedValue(wordRecallStandardScoreResource.ElementAt(0).Data, "13:00-13:05")
                        ElseIf _ageBand = "<7:0" Then
                            ' This value is fixed text, not read from the table. The band and
                            ' centile methods parse it as 140, so the centile comes out as 99.
                            _wordRecallStandardScore = ">140"
                        Else
                            ' The Integer 0 is stored as the text "0". It parses later, so a band
                            ' and a centile of 1 are still produced for it.
                            _wordRecallStandardScore = 0
                        End If
                    ElseIf _wordRecallStandardScore = "999" Then
                        ' A 999 cell is replaced with the 13:00-13:05 value prefixed with ">".
                        _wordRecallStandardScore = ">" & GetPipeSeparatedValue(wordRecallStandardScoreResource.ElementAt(0).Data, "13:00-13:05")
                        ' Reached when the 13:00-13:05 cell of the same row also holds 999, so the
                        ' prefixed text is ">999".
                        If _wordRecallStandardScore = ">999" Then
                            _wordRecallStandardScore = ">139"
                        End If
                    Else
                        ' CInt throws on non-numeric text, and the Catch then leaves the score
                        ' empty. Scores of 70 or below become "0".
                        If CInt(_wordRecallStandardScore) <= 70 Then
                            ' Also catches negative cells. A cell of "64" becomes "0", and
                            ' WordRecallCentileScore then gives "1" without reading its table.
                            _wordRecallStandardScore = 0
                        End If
                        ' Also runs on a "0" just written above. From 139 upward the score is
                        ' shown as ">139".
                        If CInt(_wordRecallStandardScore) >= 139 Then
                            ' A cell of "150" is stored as ">139". The band method then works from
                            ' 139, so with a half-width of 6 the band reads "133-145".
                            _wordRecallStandardScore = ">139"
                        End If
                    End If

                Else
                    ' No table row has a Value equal to this raw score. The raw score set above
                    ' stays in place.
                    _wordRecallStandardScore = String.Empty
                End If

            Else
                ' The test has no Word Recall result. The raw score is not touched on this path,
                ' so it keeps any value it already had.
                _wordRecallStandardScore = String.Empty
            End If

        Catch ex As Exception
            ' Catches database failures as well as the CInt failures in the branch above. The raw
            ' score is not cleared here.
            _wordRecallStandardScore = String.Empty
        End Try

    End Sub

    ''' <summary>
    ''' Band = standard score plus and minus the half-width stored in the ConfidenceBand row's
    ''' Value, with the lower end held at 0. Any "&gt;" or "&lt;" marker is dropped first. A capped
    ''' "&gt;139" with half-width 5 gives "134-144"; a "0" score with half-width 5 gives "0-5".
    ''' </summary>
    Public Sub WordRecallConfidenceBand()

        ' The guard and the table read below both sit inside the Try, so a database failure also
        ' gives an empty band.
        Try

            ' Reads the field as WordRecallStandardScore left it. Nothing here checks which
            ' student the value belongs to.
            If _wordRecallStandardScore = String.Empty Then
                _wordRecallConfidenceBand = String.Empty
                Exit Sub
            End If

            ' Loads the whole Resources table and uses the first row with this name. The centile
            ' and age-equivalent methods take the last matching row instead.
            Dim wordRecallConfidenceBandResource As List(Of Resource) = (From r In _database.Resources.ToList
                                                                         Where r.Name = "TelvoRia.WordRecall.ConfidenceBand" _
                                                                         Select r).ToList

            ' With no ConfidenceBand row the band is empty, even when a standard score exists.
            If wordRecallConfidenceBandResource.Count > 0 Then
                ' Value must parse as a number. Otherwise Double.Parse throws and the band is left
                ' empty.
                Dim halfWidth As Double = Double.Parse(wordRecallConfidenceBandResource.ElementAt(0).Value)
                ' Get raw data and convert it to double.
                Dim standardScore As Double = Double.Parse(_wordRecallStandardScore.Replace(">", String.Empty).Replace("<", String.Empty))
                ' Get confidence band.
                Dim lowerBandLimit As String = IIf((standardScore - halfWidth) < 0, 0, standardScore - halfWidth)
                ' The upper end has no cap. A score of 98 with a half-width of 6 gives "92-104".
                ' The Double becomes text by implicit conversion, so 104.0 is written as "104".
                Dim upperBandLimit As String = standardScore + halfWidth
                ' Whole-number inputs give text like "89-101". A fractional half-width carries its
                ' decimals into both ends of the band.
                _wordRecallConfidenceBand = lowerBandLimit & "-" & upperBandLimit

            Else
                ' Reached only when the Resources table has no WordRecall ConfidenceBand row at
                ' all.
                _wordRecallConfidenceBand = String.Empty
            End If

        Catch ex As Exception
            ' Lands here when Double.Parse meets a non-numeric Value or score text, or when the
            ' table read fails.
            _wordRecallConfidenceBand = String.Empty
        End Try

    End Sub

    ''' <summary>
    ''' Maps the standard score to a centile through the last StandardScoreToCentile row, whose Data
    ''' is keyed by standard score. Below 65 the centile is 1 and above 135 it is 99, with no
    ''' lookup. In between, scores within one range share one key (128 to 130 all use "128"), so the
    ''' table needs only the keys named below.
    ''' </summary>
    Public Sub WordRecallCentileScore()

        ' The guard, query and parse all sit inside this Try, so any failure gives an empty
        ' centile.
        Try

            ' Depends on WordRecallStandardScore having run first for the current test.
            If _wordRecallStandardScore = String.Empty Then
                _wordRecallCentileScore = String.Empty
                Exit Sub
            End If

            ' Filtered by Entity Framework before loading. If several rows share this name, the
            ' last one is used.
            Dim wordRecallCentileResults As List(Of Resource) = (From r In _database.Resources
                           Where r.Name = "TelvoRia.StandardScoreToCentile"
                           Select r).ToList

            ' With no StandardScoreToCentile row the centile is empty, even for scores below 65 or
            ' above 135 that need no lookup.
            If wordRecallCentileResults.Count > 0 Then

                ' Data is loaded here first; the branches below replace it with the cell for this
                ' score.
                _wordRecallCentileScore = wordRecallCentileResults.Last.Data

                ' Integer.Parse accepts only whole numbers. A score such as "98.5" throws and
                ' leaves the centile empty. ">139" parses as 139 and gives 99.
                Dim standardScore As Integer = Integer.Parse(_wordRecallStandardScore.Replace(">", String.Empty).Replace("<", String.Empty))

                ' Covers the "0" produced for low or missing cells, and any negative value, giving
                ' centile "1" without reading the table. The Integer is stored as the text "1".
                If standardScore < 65 Then
                    _wordRecallCentileScore = 1
                ElseIf standardScore >= 65 AndAlso standardScore <= 69 Then
                    ' The first range is keyed "60", not "65". A score of 67 reads the cell stored
                    ' under "60".
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "60")
                ElseIf standardScore >= 70 AndAlso standardScore <= 71 Then
                    ' Scores 70 and 71 share the cell stored under "70".
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "70")
                ElseIf standardScore >= 72 AndAlso standardScore <= 73 Then
                    ' Scores 72 and 73 share the cell stored under "72".
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "72")
                ElseIf standardScore = 74 Then
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "74")
                ElseIf standardScore >= 75 AndAlso standardScore <= 76 Then
                    ' Scores 75 and 76 share the cell stored under "75".
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "75")
                ElseIf standardScore = 77 Then
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "77")
                ElseIf standardScore = 78 Then
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "78")
                ElseIf standardScore = 79 Then
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "79")
                ElseIf standardScore = 80 Then
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "80")
                ElseIf standardScore = 81 Then
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "81")
                ElseIf standardScore = 82 Then
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "82")
                ElseIf standardScore = 83 Then
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "83")
                ElseIf standardScore = 84 Then
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "84")
                ElseIf standardScore = 85 Then
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "85")
                ElseIf standardScore = 86 Then
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "86")
                ElseIf standardScore = 87 Then
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "87")
                ElseIf standardScore = 88 Then
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "88")
                ElseIf standardScore = 89 Then
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "89")
                ElseIf standardScore = 90 Then
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "90")
                ElseIf standardScore = 91 Then
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "91")
                ElseIf standardScore = 92 Then
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "92")
                ElseIf standardScore = 93 Then
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "93")
                ElseIf standardScore = 94 Then
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "94")
                ElseIf standardScore = 95 Then
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "95")
                ElseIf standardScore = 96 Then
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "96")
                ElseIf standardScore = 97 Then
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "97")
                ElseIf standardScore = 98 Then
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "98")
                ElseIf standardScore = 99 Then
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "99")
                ElseIf standardScore = 100 Then
                    ' From 77 to 121 each score has its own key, so a score of 100 reads the cell
                    ' stored under "100".
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "100")
                ElseIf standardScore = 101 Then
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "101")
                ElseIf standardScore = 102 Then
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "102")
                ElseIf standardScore = 103 Then
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "103")
                ElseIf standardScore = 104 Then
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "104")
                ElseIf standardScore = 105 Then
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "105")
                ElseIf standardScore = 106 Then
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "106")
                ElseIf standardScore = 107 Then
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "107")
                ElseIf standardScore = 108 Then
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "108")
                ElseIf standardScore = 109 Then
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "109")
                ElseIf standardScore = 110 Then
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "110")
                ElseIf standardScore = 111 Then
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "111")
                ElseIf standardScore = 112 Then
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "112")
                ElseIf standardScore = 113 Then
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "113")
                ElseIf standardScore = 114 Then
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "114")
                ElseIf standardScore = 115 Then
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "115")
                ElseIf standardScore = 116 Then
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "116")
                ElseIf standardScore = 117 Then
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "117")
                ElseIf standardScore = 118 Then
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "118")
                ElseIf standardScore = 119 Then
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "119")
                ElseIf standardScore = 120 Then
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "120")
                ElseIf standardScore = 121 Then
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "121")
                ElseIf standardScore >= 122 AndAlso standardScore <= 123 Then
                    ' Scores 122 and 123 share the cell stored under "122".
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "122")
                ElseIf standardScore = 124 Then
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "124")
                ElseIf standardScore = 125 Then
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "125")
                ElseIf standardScore >= 126 AndAlso standardScore <= 127 Then
                    ' Scores 126 and 127 share the cell stored under "126".
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "126")
                ElseIf standardScore >= 128 AndAlso standardScore <= 130 Then
                    ' A score of 129 reads the cell stored under "128".
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "128")
                ElseIf standardScore >= 131 AndAlso standardScore <= 134 Then
                    ' All of 131 to 134 read the cell stored under "131"; 133, for example, gives
                    ' that cell.
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "131")
                ElseIf standardScore = 135 Then
                    ' 135 is the highest score read from the table.
                    _wordRecallCentileScore = GetPipeSeparatedValue(_wordRecallCentileScore, "135")
                ElseIf standardScore > 135 Then
                    ' Also covers marked values: ">139" and ">140" parse to 139 and 140 and give
                    ' "99". With the ranges above, every whole number lands in exactly one branch.
                    _wordRecallCentileScore = 99
                End If

            Else
                ' No StandardScoreToCentile row exists in the Resources table.
                _wordRecallCentileScore = String.Empty
            End If

        Catch ex As Exception
            ' Lands here on a non-integer score text or on a failed query.
            _wordRecallCentileScore = String.Empty
        End Try

    End Sub

    ''' <summary>
    ''' Word Recall age equivalent, looked up by raw score in the last AgeEquivalentRanges row.
    ''' Below 7 the key is "&lt;7", above 18 it is "&gt;18". Otherwise the raw score text itself is
    ''' the key, so 12 uses "12".
    ''' </summary>
    Public Sub WordRecallAgeEquivalent()

        ' Both the guard and the Integer.Parse below sit inside this Try.
        Try

            ' Returns early on an empty standard score, but then parses the raw score. It relies
            ' on WordRecallStandardScore or WordRecallRawScore having set that field first.
            If _wordRecallStandardScore = String.Empty Then
                ' The guard checks the standard score, not the raw score. If no standard score was
                ' found for this student, no age equivalent is shown either.
                _wordRecallAgeEquivalent = String.Empty
                Exit Sub
            End If

            ' An empty or non-numeric raw score throws here, and the Catch leaves the age
            ' equivalent empty.
            Dim raw As Integer = Integer.Parse(_wordRecallRawScore.Replace(">", String.Empty).Replace("<", String.Empty))

            ' Holds the lookup key, not the result.
            Dim ageEquivalent As String

            ' A raw score of 5 gives the key "<7".
            If raw < 7 Then
                ageEquivalent = "<7"
            ElseIf raw > 18 Then
                ' A raw score of 20 gives the key ">18".
                ageEquivalent = ">18"
            Else
                ' The key is the raw text as stored, so the table's keys for 7 to 18 must be
                ' written the same way the raw score is, for example "12".
                ageEquivalent = _wordRecallRawScore
            End If

            ' Entity Framework filters by name before loading. When several rows share the name,
            ' the last one is used.
            Dim wordRecallAgeEquivalentRange As List(Of Resource) = (From r In _database.Resources
                               Where r.Name = "TelvoRia.WordRecall.AgeEquivalentRanges"
                               Select r).ToList

            If wordRecallAgeEquivalentRange.Count > 0 Then
                ' The row's Data is loaded first, and the cell under the key then replaces it.
                _wordRecallAgeEquivalent = wordRecallAgeEquivalentRange.Last.Data
                _wordRecallAgeEquivalent = GetPipeSeparatedValue(_wordRecallAgeEquivalent, ageEquivalent)
            Else
                ' No AgeEquivalentRanges row exists for Word Recall.
                _wordRecallAgeEquivalent = String.Empty
            End If

        Catch ex As Exception
            ' An empty or non-numeric raw score, or a failed query, lands here.
            _wordRecallAgeEquivalent = String.Empty
        End Try

    End Sub

    ''' <summary>
    ''' Reads WORDS_SCORE from the last Word Recall result of the test. WordRecallStandardScore also
    ''' sets this field, from the first result.
    ''' </summary>
    Public Sub WordRecallRawScore()

        ' Everything, including the query, sits inside this Try, so the field is empty on any
        ' failure.
        Try

            ' Loads the whole Results table and then filters in memory by test id and name. Here
            ' TestId is compared with the test id without ToString.
            Dim wordRecallRawScoreResults As List(Of Result) = (From r In _database.Results.ToList
                                                                Where r.TestId = ReportHeaderAndComments._testId _
                                                                AndAlso r.Name = "Word Recall"
                                                                Select r).ToList

            ' When several Word Recall results exist for the test, only the last one is read
            ' below.
            If wordRecallRawScoreResults.Count > 0 Then
                ' GetProperty reads the member named "Data" from the result; WORDS_SCORE is then
                ' read from that text.
                _wordRecallRawScore = GetProperty(wordRecallRawScoreResults.Last, "Data")
                _wordRecallRawScore = GetPipeSeparatedValue(_wordRecallRawScore, "WORDS_SCORE")
            Else
                ' Clears the raw score when the test has no Word Recall result. The matching path
                ' in WordRecallStandardScore leaves it unchanged instead.
                _wordRecallRawScore = String.Empty
            End If

        Catch ex As Exception
            ' A failed query or property read leaves the raw score empty.
            _wordRecallRawScore = String.Empty
        End Try

    End Sub

    ''' <summary>
    ''' Date of the last Word Recall result, in the current culture's short date format. This query
    ''' is filtered by Entity Framework before loading, unlike the score queries, which load the
    ''' whole table.
    ''' </summary>
    Public Sub WordRecallTestDate()

        ' The Try covers the query and the date formatting.
        Try

            ' Entity Framework filters by test id and name before loading.
            Dim wordRecallTestDateResults As List(Of Result) = (From r In _database.Results
                                                                Where r.TestId = ReportHeaderAndComments._testId _
                                                                AndAlso r.Name = "Word Recall"
                                                                Select r).ToList

            ' With no Word Recall result for the test, the date is empty.
            If wordRecallTestDateResults.Count > 0 Then
                ' Takes the last result. WordRecallTestAge uses the first, so when several results
                ' exist the date shown and the age can come from different rows.
                _wordRecallTestDate = wordRecallTestDateResults.Last.Date.ToShortDateString
                ' ToShortDateString returns text, so the field keeps the date here.
                If _wordRecallTestDate Is Nothing Then
                    _wordRecallTestDate = String.Empty
                End If
            Else
                ' The test has no Word Recall result.
                _wordRecallTestDate = String.Empty
            End If

        Catch ex As Exception
            ' Failures in the query land here.
            _wordRecallTestDate = String.Empty
        End Try

    End Sub

    ''' <summary>
    ''' Age at testing as "years:months", from the date of birth and the date of the first Word
    ''' Recall result of the test. There is no Try, so a failing query reaches the caller.
    ''' </summary>
    Public Sub WordRecallTestAge()

        ' Read once for the comparisons below. It is not checked for a default value.
        Dim dateOfBirth As Date = ReportHeaderAndComments._dateOfBirth

        ' Loads the whole Results table. With no Try, a database failure goes to the caller and
        ' the field keeps its earlier value.
        Dim wordRecallTestDateResults As List(Of Result) = (From r In _database.Results.ToList
                                                            Where r.Name = "Word Recall" _
                                                            AndAlso r.TestId = ReportHeaderAndComments._testId
                                                            Select r).ToList

        ' Year and month stay 0 until computed below.
        Dim year As Integer
        Dim month As Integer

        ' With no matching result, the age is empty.
        If wordRecallTestDateResults.Any Then

            ' Uses the first result's date; WordRecallTestDate shows the last.
            Dim testCompletionDate As Date = wordRecallTestDateResults.First.Date

            ' The order is checked before any subtraction, so a negative age is stored as "Error"
            ' rather than computed.
            If testCompletionDate < dateOfBirth Then
                _wordRecallTestAge = "Error"
                Exit Sub
            Else
                ' Calendar year difference, minus one when the test's month-day comes before the
                ' birthday's. Born 20 Sep 2010 and tested 10 Aug 2019: 9 calendar years, but
                ' "0810" sorts before "0920", so the result is 8. Both texts have four digits, so
                ' the text comparison orders them as dates within a year.
                year = DateDiff(DateInterval.Year, dateOfBirth, testCompletionDate) - IIf(Format(testCompletionDate, "MMdd") < Format(dateOfBirth, "MMdd"), 1, 0)
            End If

            ' Calendar months, minus one when the birthday's day of month has not yet come. Born
            ' 15 Mar 2010 and tested 10 Aug 2019: 9 × 12 + 5 = 113 calendar months, and 15 > 10,
            ' so 112.
            If dateOfBirth.Day > testCompletionDate.Day Then
                month = DateDiff(DateInterval.Month, dateOfBirth, testCompletionDate) - 1
            Else
                month = DateDiff(DateInterval.Month, dateOfBirth, testCompletionDate)
            End If

            ' A negative month count is held at 0. Otherwise only the months beyond whole years
            ' are kept: 101 months give 5.
            If month < 0 Then
                ' Keeps the month part from going negative before the text is built.
                month = 0
            Else
                ' In the example above, 112 Mod 12 = 4, so the age reads "9:4". Born 20 Sep 2010
                ' and tested 10 Aug 2019 gives 106 Mod 12 = 10, so "8:10".
                month = month Mod 12
            End If

            ' "#0" writes no leading zero, so a result looks like "9:5".
            _wordRecallTestAge = year.ToString("#0") & ":" & month.ToString("#0")

        Else
            ' The test has no Word Recall result.
            _wordRecallTestAge = String.Empty
        End If

    End Sub

    ''' <summary>
    ''' Same steps as WordRecallStandardScore, for Pattern Recall. It sets _patternRecallRawScore
    ''' from PATTERNS_SCORE of the first result and shows scores of 139 or more as "&gt;139". Run it
    ''' before the pattern band, centile and age equivalent, which go empty when this score is
    ''' empty.
    ''' </summary>
    Public Sub PatternRecallStandardScore()

        ' Unlike WordRecallStandardScore, this method reads the age band from
        ' ReportHeaderAndComments at each use rather than copying it first.
        Try

            ' Loads the whole Results table and filters in memory. TestId is compared with the
            ' test id as it is, without ToString.
            Dim patternRecallResults As List(Of Result) = (From r In _database.Results.ToList
                                                           Where r.TestId = ReportHeaderAndComments._testId _
                                                           AndAlso r.Name = "Pattern Recall"
                                                           Select r).ToList

            ' Only the first Pattern Recall result of the test feeds the standard score.
            If patternRecallResults.Count > 0 Then
                ' Get raw score from result.
                _patternRecallStandardScore = GetProperty(patternRecallResults.ElementAt(0), "Data")
                ' Set from the first result. PatternRecallRawScore, if called afterwards, replaces
                ' it with the value from the last result.
                _patternRecallRawScore = GetPipeSeparatedValue(_patternRecallStandardScore, "PATTERNS_SCORE")

                ' Filtered by Entity Framework. The raw score is matched as text, so its written
                ' form must equal the table's Value.
                Dim patternRecallStandardScoreResource As List(Of Resource) = (From r In _database.Resources
                                                                               Where r.Name = "TelvoRia.PatternRecall.StandardScore" _
                                                                               AndAlso r.Value = _patternRecallRawScore
                                                                               Select r).ToList

                ' Without a matching row the standard score is empty, and so are the pattern band,
                ' centile and age equivalent.
                If patternRecallStandardScoreResource.Count > 0 Then
                    ' Get standard score.
                    _patternRecallStandardScore = patternRecallStandardScoreResource.ElementAt(0).Data
                    ' The matched row's Data holds one cell per age band, and the student's band
                    ' picks the cell.
                    _patternRecallStandardScore = GetPipeSeparatedValue(_patternRecallStandardScore, ReportHeaderAndComments._ageBand)

                    ' An empty cell falls back by age band, exactly as for Word Recall.
                    If _patternRecallStandardScore = String.Empty Then
                        If ReportHeaderAndComments._ageBand = ">13:5" Then
                            ' Past the last band, a 13:00-13:05 cell of "120" gives ">120".
                            _patternRecallStandardScore = ">" & GetPipeSeparatedValue(patternRecallStandardScoreResource.ElementAt(0).Data, "13:00-13:05")
                        ElseIf ReportHeaderAndComments._ageBand = "<7:0" Then
                            ' Younger than the first band, the value is the fixed text ">140",
                            ' which later parses as 140.
                            _patternRecallStandardScore = ">140"
                        Else
                            ' Any other band with an empty cell gets the Integer 0, stored as "0",
                            ' which yields centile "1".
                            _patternRecallStandardScore = 0
                        End If
                    ElseIf _patternRecallStandardScore = "999" Then
                        ' A 999 cell is replaced by the oldest column's value with ">" in front.
                        _patternRecallStandardScore = ">" & GetPipeSeparatedValue(patternRecallStandardScoreResource.ElementAt(0).Data, "13:00-13:05")
                        If _patternRecallStandardScore = ">999" Then
                            ' Reached when the oldest column is also 999.
                            _patternRecallStandardScore = ">139"
                        End If
                    Else
                        ' CInt throws on non-numeric text, and the Catch empties the score. A cell
                        ' of "68" becomes "0".
                        If CInt(_patternRecallStandardScore) <= 70 Then
                            _patternRecallStandardScore = 0
                        End If
                        If CInt(_patternRecallStandardScore) >= 139 Then
                            ' Also applies to "0" just written above, which stays "0". A cell of
                            ' "141" becomes ">139".
                            _patternRecallStandardScore = ">139"
                        End If
                    End If

                Else
                    ' No StandardScore row has this raw score as its Value.
                    _patternRecallStandardScore = String.Empty
                End If

            Else
                ' The test has no Pattern Recall result. The raw score is not cleared on this
                ' path.
                _patternRecallStandardScore = String.Empty
            End If

        Catch ex As Exception
            ' A failure after the raw score was set leaves that raw score in place.
            _patternRecallStandardScore = String.Empty
        End Try

    End Sub

    ''' <summary>
    ''' Uses the same band rule as WordRecallConfidenceBand, with the half-width read from the first
    ''' PatternRecall ConfidenceBand row. A score of "87" with a half-width of 8 gives "79-95"; "0"
    ''' with a half-width of 8 gives "0-8".
    ''' </summary>
    Public Sub PatternRecallConfidenceBand()

        Try

            ' Depends on PatternRecallStandardScore having run first.
            If _patternRecallStandardScore = String.Empty Then
                _patternRecallConfidenceBand = String.Empty
                Exit Sub
            End If

            ' Loads the whole Resources table and uses the first row with this name.
            Dim patternRecallConfidenceBandResource As List(Of Resource) = (From r In _database.Resources.ToList
                                                                            Where r.Name = "TelvoRia.PatternRecall.ConfidenceBand" _
                                                                            Select r).ToList

            ' With no ConfidenceBand row for Pattern Recall, the band is empty.
            If patternRecallConfidenceBandResource.Count > 0 Then
                ' Value must parse as a number, or Double.Parse throws and the band is empty.
                Dim halfWidth As Double = Double.Parse(patternRecallConfidenceBandResource.ElementAt(0).Value)
                ' Get raw data and convert it to double.
                Dim standardScore As Double = Double.Parse(_patternRecallStandardScore.Replace(">", String.Empty).Replace("<", String.Empty))
                ' Get confidence band.
                Dim lowerBandLimit As String = IIf((standardScore - halfWidth) < 0, 0, standardScore - halfWidth)
                ' The upper end has no cap, and a fractional half-width carries its decimals into
                ' both ends.
                Dim upperBandLimit As String = standardScore + halfWidth
                ' Written as "low-high" text, such as "79-95".
                _patternRecallConfidenceBand = lowerBandLimit & "-" & upperBandLimit

            Else
                _patternRecallConfidenceBand = String.Empty
            End If

        Catch ex As Exception
            ' Parse or query failures land here.
            _patternRecallConfidenceBand = String.Empty
        End Try

    End Sub

    ''' <summary>
    ''' Uses the same ladder and the same shared StandardScoreToCentile row as the Word Recall
    ''' centile; only the score field differs. "&gt;139" gives "99", "0" gives "1", and 67 reads the
    ''' cell keyed "60".
    ''' </summary>
    Public Sub PatternRecallCentileScore()

        Try

            ' Depends on PatternRecallStandardScore having run first for this test.
            If _patternRecallStandardScore = String.Empty Then
                _patternRecallCentileScore = String.Empty
                Exit Sub
            End If

            ' Entity Framework filters by name before loading; the last matching row is used.
            Dim patternRecallCentileResults As List(Of Resource) = (From r In _database.Resources
                               Where r.Name = "TelvoRia.StandardScoreToCentile"
                               Select r).ToList

            ' With no centile row, the centile is empty even at the two ends of the ladder.
            If patternRecallCentileResults.Count > 0 Then

                ' The row's Data is loaded first and then replaced by the cell for this score.
                _patternRecallCentileScore = patternRecallCentileResults.Last.Data

                ' Integer.Parse accepts only whole numbers, so text like "98.5" lands in the
                ' Catch.
                Dim standardScore As Integer = Integer.Parse(_patternRecallStandardScore.Replace(">", String.Empty).Replace("<", String.Empty))

                ' Below 65, including "0", the centile is "1" without a lookup.
                If standardScore < 65 Then
                    _patternRecallCentileScore = 1
                ElseIf standardScore >= 65 AndAlso standardScore <= 69 Then
                    ' Scores 65 to 69 read the cell keyed "60".
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "60")
                ElseIf standardScore >= 70 AndAlso standardScore <= 71 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "70")
                ElseIf standardScore >= 72 AndAlso standardScore <= 73 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "72")
                ElseIf standardScore = 74 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "74")
                ElseIf standardScore >= 75 AndAlso standardScore <= 76 Then
                    ' Scores 75 and 76 share the cell keyed "75".
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "75")
                ElseIf standardScore = 77 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "77")
                ElseIf standardScore = 78 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "78")
                ElseIf standardScore = 79 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "79")
                ElseIf standardScore = 80 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "80")
                ElseIf standardScore = 81 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "81")
                ElseIf standardScore = 82 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "82")
                ElseIf standardScore = 83 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "83")
                ElseIf standardScore = 84 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "84")
                ElseIf standardScore = 85 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "85")
                ElseIf standardScore = 86 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "86")
                ElseIf standardScore = 87 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "87")
                ElseIf standardScore = 88 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "88")
                ElseIf standardScore = 89 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "89")
                ElseIf standardScore = 90 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "90")
                ElseIf standardScore = 91 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "91")
                ElseIf standardScore = 92 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "92")
                ElseIf standardScore = 93 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "93")
                ElseIf standardScore = 94 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "94")
                ElseIf standardScore = 95 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "95")
                ElseIf standardScore = 96 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "96")
                ElseIf standardScore = 97 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "97")
                ElseIf standardScore = 98 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "98")
                ElseIf standardScore = 99 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "99")
                ElseIf standardScore = 100 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "100")
                ElseIf standardScore = 101 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "101")
                ElseIf standardScore = 102 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "102")
                ElseIf standardScore = 103 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "103")
                ElseIf standardScore = 104 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "104")
                ElseIf standardScore = 105 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "105")
                ElseIf standardScore = 106 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "106")
                ElseIf standardScore = 107 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "107")
                ElseIf standardScore = 108 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "108")
                ElseIf standardScore = 109 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "109")
                ElseIf standardScore = 110 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "110")
                ElseIf standardScore = 111 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "111")
                ElseIf standardScore = 112 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "112")
                ElseIf standardScore = 113 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "113")
                ElseIf standardScore = 114 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "114")
                ElseIf standardScore = 115 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "115")
                ElseIf standardScore = 116 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "116")
                ElseIf standardScore = 117 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "117")
                ElseIf standardScore = 118 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "118")
                ElseIf standardScore = 119 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "119")
                ElseIf standardScore = 120 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "120")
                ElseIf standardScore = 121 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "121")
                ElseIf standardScore >= 122 AndAlso standardScore <= 123 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "122")
                ElseIf standardScore = 124 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "124")
                ElseIf standardScore = 125 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "125")
                ElseIf standardScore >= 126 AndAlso standardScore <= 127 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "126")
                ElseIf standardScore >= 128 AndAlso standardScore <= 130 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "128")
                ElseIf standardScore >= 131 AndAlso standardScore <= 134 Then
                    ' All of 131 to 134 read the cell keyed "131".
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "131")
                ElseIf standardScore = 135 Then
                    _patternRecallCentileScore = GetPipeSeparatedValue(_patternRecallCentileScore, "135")
                ElseIf standardScore > 135 Then
                    ' ">139" and ">140" parse above 135 and give "99".
                    _patternRecallCentileScore = 99
                End If

            Else
                ' No StandardScoreToCentile row exists.
                _patternRecallCentileScore = String.Empty
            End If

        Catch ex As Exception
            ' Lands here on non-integer score text or a failed query.
            _patternRecallCentileScore = String.Empty
        End Try

    End Sub

    ''' <summary>
    ''' Follows the same steps as WordRecallAgeEquivalent, with its own key limits of 17 and 36 and
    ''' its own PatternRecall AgeEquivalentRanges row.
    ''' </summary>
    Public Sub PatternRecallAgeEquivalent()

        Try

            ' The guard checks the standard score, so the age equivalent goes empty along with it.
            If _patternRecallStandardScore = String.Empty Then
                _patternRecallAgeEquivalent = String.Empty
                Exit Sub
            End If

            ' Parses the raw score left by PatternRecallStandardScore or PatternRecallRawScore.
            ' Empty text throws and is caught.
            Dim raw As Integer = Integer.Parse(_patternRecallRawScore.Replace(">", String.Empty).Replace("<", String.Empty))

            Dim ageEquivalent As String

            ' Below 17 the key is "<17", above 36 it is ">36". Otherwise the raw score text is the
            ' key, e.g. "25".
            If raw < 17 Then
                ' A raw score of 12 gives the key "<17".
                ageEquivalent = "<17"
            ElseIf raw > 36 Then
                ' A raw score of 40 gives the key ">36".
                ageEquivalent = ">36"
            Else
                ' The raw text itself is the key, so "25" reads the cell stored under "25".
                ageEquivalent = _patternRecallRawScore
            End If

            ' Entity Framework filters by name before loading; the last matching row is used.
            Dim patternRecallAgeEquivalentRange As List(Of Resource) = (From r In _database.Resources
                               Where r.Name = "TelvoRia.PatternRecall.AgeEquivalentRanges"
                               Select r).ToList

            If patternRecallAgeEquivalentRange.Count > 0 Then
                ' The row's Data is loaded and then replaced by the cell under the key.
                _patternRecallAgeEquivalent = patternRecallAgeEquivalentRange.Last.Data
                _patternRecallAgeEquivalent = GetPipeSeparatedValue(_patternRecallAgeEquivalent, ageEquivalent)
            Else
                ' No PatternRecall AgeEquivalentRanges row exists.
                _patternRecallAgeEquivalent = String.Empty
            End If

        Catch ex As Exception
            ' Parse or query failures leave the age equivalent empty.
            _patternRecallAgeEquivalent = String.Empty
        End Try

    End Sub

    ''' <summary>
    ''' Reads PATTERNS_SCORE from the last Pattern Recall result. PatternRecallStandardScore also
    ''' sets this field, from the first result.
    ''' </summary>
    Public Sub PatternRecallRawScore()

        Try

            ' Loads the whole Results table and filters in memory by test id and name.
            Dim patternRecallRawScoreResults As List(Of Result) = (From r In _database.Results.ToList
                                                                Where r.TestId = ReportHeaderAndComments._testId _
                                                                AndAlso r.Name = "Pattern Recall"
                                                                Select r).ToList

            ' With no Pattern Recall result, the raw score is cleared.
            If patternRecallRawScoreResults.Count > 0 Then
                ' GetProperty reads the member named "Data"; PATTERNS_SCORE is then read from that
                ' text.
                _patternRecallRawScore = GetProperty(patternRecallRawScoreResults.Last, "Data")
                _patternRecallRawScore = GetPipeSeparatedValue(_patternRecallRawScore, "PATTERNS_SCORE")
            Else
                ' Clearing here makes WorkingMemoryCompositeRawScore return empty.
                _patternRecallRawScore = String.Empty
            End If

        Catch ex As Exception
            ' A failure leaves the raw score empty.
            _patternRecallRawScore = String.Empty
        End Try

    End Sub

    ''' <summary>
    ''' Date of the last Pattern Recall result, in the current culture's short date format.
    ''' </summary>
    Public Sub PatternRecallTestDate()

        ' The Try covers the query and the formatting.
        Try

            ' Entity Framework filters by test id and name before loading.
            Dim patternRecallTestDateResults As List(Of Result) = (From r In _database.Results
                                                                   Where r.TestId = ReportHeaderAndComments._testId _
                                                                   AndAlso r.Name = "Pattern Recall"
                                                                   Select r).ToList

            If patternRecallTestDateResults.Count > 0 Then
                ' Takes the last Pattern Recall result; PatternRecallTestAge uses the first.
                _patternRecallTestDate = patternRecallTestDateResults.Last.Date.ToShortDateString
                ' ToShortDateString returns non-null text, so the first branch keeps the date as
                ' it is.
                If Not IsNothing(_patternRecallTestDate) Or _patternRecallTestDate.Length > 0 Then
                    _patternRecallTestDate = _patternRecallTestDate
                Else
                    _patternRecallTestDate = String.Empty
                End If
            Else
                ' The test has no Pattern Recall result.
                _patternRecallTestDate = String.Empty
            End If

        Catch ex As Exception
            ' Failures in the query land here.
            _patternRecallTestDate = String.Empty
        End Try

    End Sub

    ''' <summary>
    ''' Same "years:months" rule as WordRecallTestAge, using the first Pattern Recall result. There
    ''' is no Try.
    ''' </summary>
    Public Sub PatternRecallTestAge()

        ' Read once for the comparisons below.
        Dim dateOfBirth As Date = ReportHeaderAndComments._dateOfBirth

        ' Loads the whole Results table. With no Try, a database failure goes to the caller.
        Dim patternRecallTestDateResults As List(Of Result) = (From r In _database.Results.ToList
                                                            Where r.Name = "Pattern Recall" _
                                                            AndAlso r.TestId = ReportHeaderAndComments._testId
                                                            Select r).ToList

        Dim year As Integer
        Dim month As Integer

        ' With no matching result, the age is empty.
        If patternRecallTestDateResults.Any Then

            ' Uses the first result's date, not the last one shown by PatternRecallTestDate.
            Dim testCompletionDate As Date = patternRecallTestDateResults.First.Date

            If testCompletionDate < dateOfBirth Then
                ' A test date before the date of birth is reported rather than computed.
                _patternRecallTestAge = "Error"
                Exit Sub
            Else
                ' Same year rule as WordRecallTestAge: born 20 Sep 2010 and tested 10 Aug 2019
                ' gives 8.
                year = DateDiff(DateInterval.Year, dateOfBirth, testCompletionDate) - IIf(Format(testCompletionDate, "MMdd") < Format(dateOfBirth, "MMdd"), 1, 0)
            End If

            ' Same month rule: one month less when the birthday's day of month is later than the
            ' test's.
            If dateOfBirth.Day > testCompletionDate.Day Then
                month = DateDiff(DateInterval.Month, dateOfBirth, testCompletionDate) - 1
            Else
                month = DateDiff(DateInterval.Month, dateOfBirth, testCompletionDate)
            End If

            ' Keeps the month part from going negative.
            If month < 0 Then
                month = 0
            Else
                month = month Mod 12
            End If

            ' For the example above, 106 Mod 12 = 10, so the age is "8:10".
            _patternRecallTestAge = year.ToString("#0") & ":" & month.ToString("#0")

        Else
            ' The test has no Pattern Recall result.
            _patternRecallTestAge = String.Empty
        End If

    End Sub

    ''' <summary>
    ''' Same steps for Counting Recall, using COUNTING_SCORE. High scores are shown as "&gt;128"
    ''' here, both for a 999 cell and for any cell of 140 or more. Cells from 71 to 139 are kept as
    ''' they are.
    ''' </summary>
    Public Sub CountingRecallStandardScore()

        ' A failure anywhere leaves the counting standard score empty; the raw score keeps any
        ' value set before the failure.
        Try

            ' Loads the whole Results table and filters in memory.
            Dim countingRecallResults As List(Of Result) = (From r In _database.Results.ToList
                                                            Where r.TestId = ReportHeaderAndComments._testId _
                                                            AndAlso r.Name = "Counting Recall"
                                                            Select r).ToList

            ' Only the first Counting Recall result of the test feeds the standard score.
            If countingRecallResults.Count > 0 Then
                ' Get raw score from result.
                _countingRecallStandardScore = GetProperty(countingRecallResults.ElementAt(0), "Data")
                ' Also sets _countingRecallRawScore, from the first matching result.
                ' CountingRecallRawScore reads the last one.
                _countingRecallRawScore = GetPipeSeparatedValue(_countingRecallStandardScore, "COUNTING_SCORE")

                ' Entity Framework filters by name and by the raw score text, so that text must
                ' equal the row's Value exactly.
                Dim countingRecallStandardScoreResource As List(Of Resource) = (From r In _database.Resources
                                                                               Where r.Name = "TelvoRia.CountingRecall.StandardScore" _
                                                                               AndAlso r.Value = _countingRecallRawScore
                                                                               Select r).ToList

                ' Without a matching row, the counting standard score, band, centile and age
                ' equivalent are all empty.
                If countingRecallStandardScoreResource.Count > 0 Then
                    ' Get standard score.
                    _countingRecallStandardScore = countingRecallStandardScoreResource.ElementAt(0).Data
                    ' The matched row's Data holds one cell per age band, and the student's band
                    ' picks the cell.
                    _countingRecallStandardScore = GetPipeSeparatedValue(_countingRecallStandardScore, ReportHeaderAndComments._ageBand)

                    ' An empty cell falls back by age band, as for the other recall tests.
                    If _countingRecallStandardScore = String.Empty Then
                        If ReportHeaderAndComments._ageBand = ">13:5" Then
                            ' Past the last band, a 13:00-13:05 cell of "110" gives ">110".
                            _countingRecallStandardScore = ">" & GetPipeSeparatedValue(countingRecallStandardScoreResource.ElementAt(0).Data, "13:00-13:05")
                        ElseIf ReportHeaderAndComments._ageBand = "<7:0" Then
                            ' Younger than the first band, the fixed text ">140" parses as 140
                            ' later, giving centile "99".
                            _countingRecallStandardScore = ">140"
                        Else
                            ' Any other band with an empty cell gets "0".
                            _countingRecallStandardScore = 0
                        End If
                    ElseIf _countingRecallStandardScore = "999" Then
                        ' A 999 cell is replaced by the oldest column's value with ">" in front.
                        _countingRecallStandardScore = ">" & GetPipeSeparatedValue(countingRecallStandardScoreResource.ElementAt(0).Data, "13:00-13:05")
                        If _countingRecallStandardScore = ">999" Then
                            ' Reached when the oldest column is also 999. The text used here is
                            ' ">128", unlike the ">139" of the other recall tests.
                            _countingRecallStandardScore = ">128"
                        End If
                    Else
                        ' CInt throws on non-numeric cells, and the Catch empties the score. "70"
                        ' and below become "0".
                        If CInt(_countingRecallStandardScore) <= 70 Then
                            _countingRecallStandardScore = 0
                        End If
                        ' The threshold here is 140, so a cell of "139" stays "139" while "140"
                        ' becomes ">128".
                        If CInt(_countingRecallStandardScore) >= 140 Then
                            ' ">128" parses as 128 in the band and centile methods, so the centile
                            ' reads the cell keyed "128".
                            _countingRecallStandardScore = ">128"
                        End If
                    End If

                Else
                    ' No CountingRecall StandardScore row has this raw score as its Value.
                    _countingRecallStandardScore = String.Empty
                End If

            Else
                ' The test has no Counting Recall result. The raw score is not cleared on this
                ' path.
                _countingRecallStandardScore = String.Empty
            End If

        Catch ex As Exception
            ' Query and conversion failures land here.
            _countingRecallStandardScore = String.Empty
        End Try

    End Sub

    ''' <summary>
    ''' Uses the same band rule as WordRecallConfidenceBand, with the first CountingRecall
    ''' ConfidenceBand row. "&gt;128" with a half-width of 7 gives "121-135".
    ''' </summary>
    Public Sub CountingRecallConfidenceBand()

        Try

            ' Depends on CountingRecallStandardScore having run first.
            If _countingRecallStandardScore = String.Empty Then
                _countingRecallConfidenceBand = String.Empty
                Exit Sub
            End If

            ' Loads the whole Resources table and uses the first row with this name.
            Dim countingRecallConfidenceBandResource As List(Of Resource) = (From r In _database.Resources.ToList
                                                                            Where r.Name = "TelvoRia.CountingRecall.ConfidenceBand" _
                                                                            Select r).ToList

            If countingRecallConfidenceBandResource.Count > 0 Then
                ' A non-numeric Value makes Double.Parse throw, and the band is then empty.
                Dim halfWidth As Double = Double.Parse(countingRecallConfidenceBandResource.ElementAt(0).Value)
                ' Get raw data and convert it to double.
                Dim standardScore As Double = Double.Parse(_countingRecallStandardScore.Replace(">", String.Empty).Replace("<", String.Empty))
                ' Get confidence band.
                Dim lowerBandLimit As String = IIf((standardScore - halfWidth) < 0, 0, standardScore - halfWidth)
                ' The upper end has no cap.
                Dim upperBandLimit As String = standardScore + halfWidth
                ' Written as "low-high" text.
                _countingRecallConfidenceBand = lowerBandLimit & "-" & upperBandLimit

            Else
                _countingRecallConfidenceBand = String.Empty
            End If

        Catch ex As Exception
            ' Parse or query failures land here.
            _countingRecallConfidenceBand = String.Empty
        End Try

    End Sub

    ''' <summary>
    ''' Uses the same ladder and shared StandardScoreToCentile row as the other tests; only the
    ''' score field differs.
    ''' </summary>
    Public Sub CountingRecallCentileScore()

        Try

            ' Depends on CountingRecallStandardScore having run first.
            If _countingRecallStandardScore = String.Empty Then
                _countingRecallCentileScore = String.Empty
                Exit Sub
            End If

            ' Entity Framework filters by name; the last matching row is used.
            Dim countingRecallCentileResults As List(Of Resource) = (From r In _database.Resources
                           Where r.Name = "TelvoRia.StandardScoreToCentile"
                           Select r).ToList

            ' With no centile row, the centile is empty.
            If countingRecallCentileResults.Count > 0 Then

                ' The row's Data is loaded and then replaced by the cell for this score.
                _countingRecallCentileScore = countingRecallCentileResults.Last.Data

                ' ">128" and ">140" lose their marker here and parse as 128 and 140.
                Dim standardScore As Integer = Integer.Parse(_countingRecallStandardScore.Replace(">", String.Empty).Replace("<", String.Empty))

                ' "0" from a low or missing cell gives centile "1".
                If standardScore < 65 Then
                    _countingRecallCentileScore = 1
                ElseIf standardScore >= 65 AndAlso standardScore <= 69 Then
                    ' Scores 65 to 69 read the cell keyed "60".
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "60")
                ElseIf standardScore >= 70 AndAlso standardScore <= 71 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "70")
                ElseIf standardScore >= 72 AndAlso standardScore <= 73 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "72")
                ElseIf standardScore = 74 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "74")
                ElseIf standardScore >= 75 AndAlso standardScore <= 76 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "75")
                ElseIf standardScore = 77 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "77")
                ElseIf standardScore = 78 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "78")
                ElseIf standardScore = 79 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "79")
                ElseIf standardScore = 80 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "80")
                ElseIf standardScore = 81 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "81")
                ElseIf standardScore = 82 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "82")
                ElseIf standardScore = 83 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "83")
                ElseIf standardScore = 84 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "84")
                ElseIf standardScore = 85 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "85")
                ElseIf standardScore = 86 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "86")
                ElseIf standardScore = 87 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "87")
                ElseIf standardScore = 88 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "88")
                ElseIf standardScore = 89 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "89")
                ElseIf standardScore = 90 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "90")
                ElseIf standardScore = 91 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "91")
                ElseIf standardScore = 92 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "92")
                ElseIf standardScore = 93 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "93")
                ElseIf standardScore = 94 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "94")
                ElseIf standardScore = 95 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "95")
                ElseIf standardScore = 96 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "96")
                ElseIf standardScore = 97 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "97")
                ElseIf standardScore = 98 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "98")
                ElseIf standardScore = 99 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "99")
                ElseIf standardScore = 100 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "100")
                ElseIf standardScore = 101 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "101")
                ElseIf standardScore = 102 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "102")
                ElseIf standardScore = 103 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "103")
                ElseIf standardScore = 104 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "104")
                ElseIf standardScore = 105 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "105")
                ElseIf standardScore = 106 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "106")
                ElseIf standardScore = 107 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "107")
                ElseIf standardScore = 108 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "108")
                ElseIf standardScore = 109 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "109")
                ElseIf standardScore = 110 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "110")
                ElseIf standardScore = 111 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "111")
                ElseIf standardScore = 112 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "112")
                ElseIf standardScore = 113 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "113")
                ElseIf standardScore = 114 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "114")
                ElseIf standardScore = 115 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "115")
                ElseIf standardScore = 116 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "116")
                ElseIf standardScore = 117 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "117")
                ElseIf standardScore = 118 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "118")
                ElseIf standardScore = 119 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "119")
                ElseIf standardScore = 120 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "120")
                ElseIf standardScore = 121 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "121")
                ElseIf standardScore >= 122 AndAlso standardScore <= 123 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "122")
                ElseIf standardScore = 124 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "124")
                ElseIf standardScore = 125 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "125")
                ElseIf standardScore >= 126 AndAlso standardScore <= 127 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "126")
                ElseIf standardScore >= 128 AndAlso standardScore <= 130 Then
                    ' A ">128" score lands in this range and reads the cell keyed "128".
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "128")
                ElseIf standardScore >= 131 AndAlso standardScore <= 134 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "131")
                ElseIf standardScore = 135 Then
                    _countingRecallCentileScore = GetPipeSeparatedValue(_countingRecallCentileScore, "135")
                ElseIf standardScore > 135 Then
                    ' ">140" from the youngest band gives "99".
                    _countingRecallCentileScore = 99
                End If

            Else
                ' No StandardScoreToCentile row exists.
                _countingRecallCentileScore = String.Empty
            End If

        Catch ex As Exception
            ' Lands here on non-integer score text or a failed query.
            _countingRecallCentileScore = String.Empty
        End Try

    End Sub

    ''' <summary>
    ''' Follows the same steps as WordRecallAgeEquivalent, with key limits of 5 and 16 and the
    ''' CountingRecall AgeEquivalentRanges row.
    ''' </summary>
    Public Sub CountingRecallAgeEquivalent()

        Try

            ' The guard checks the standard score, so this goes empty whenever that score is
            ' empty.
            If _countingRecallStandardScore = String.Empty Then
                _countingRecallAgeEquivalent = String.Empty
                Exit Sub
            End If

            ' An empty or non-numeric raw score throws and is caught.
            Dim raw As Integer = Integer.Parse(_countingRecallRawScore.Replace(">", String.Empty).Replace("<", String.Empty))

            Dim ageEquivalent As String

            ' Below 5 the key is "<5", above 16 it is ">16". Otherwise the raw score text is the
            ' key.
            If raw < 5 Then
                ' A raw score of 3 gives the key "<5".
                ageEquivalent = "<5"
            ElseIf raw > 16 Then
                ' A raw score of 18 gives the key ">16".
                ageEquivalent = ">16"
            Else
                ' The raw text itself is the key, for example "9".
                ageEquivalent = _countingRecallRawScore
            End If

            ' Entity Framework filters by name before loading; the last matching row is used.
            Dim countingRecallAgeEquivalentRange As List(Of Resource) = (From r In _database.Resources
                               Where r.Name = "TelvoRia.CountingRecall.AgeEquivalentRanges"
                               Select r).ToList

            If countingRecallAgeEquivalentRange.Count > 0 Then
                ' The row's Data is loaded and then replaced by the cell under the key.
                _countingRecallAgeEquivalent = countingRecallAgeEquivalentRange.Last.Data
                _countingRecallAgeEquivalent = GetPipeSeparatedValue(_countingRecallAgeEquivalent, ageEquivalent)
            Else
                ' No CountingRecall AgeEquivalentRanges row exists.
                _countingRecallAgeEquivalent = String.Empty
            End If

        Catch ex As Exception
            ' Parse or query failures leave the age equivalent empty.
            _countingRecallAgeEquivalent = String.Empty
        End Try

    End Sub

    ''' <summary>
    ''' Reads COUNTING_SCORE from the last Counting Recall result of the test.
    ''' CountingRecallStandardScore also sets this field, from the first result, so the later call
    ''' decides the value.
    ''' </summary>
    Public Sub CountingRecallRawScore()

        Try

            ' Loads the whole Results table and filters in memory by test id and name.
            Dim countingRecallRawScoreResults As List(Of Result) = (From r In _database.Results.ToList
                                                                Where r.TestId = ReportHeaderAndComments._testId _
                                                                AndAlso r.Name = "Counting Recall"
                                                                Select r).ToList

            ' With no Counting Recall result, the raw score is cleared.
            If countingRecallRawScoreResults.Count > 0 Then
                ' GetProperty reads the member named "Data"; COUNTING_SCORE is then read from that
                ' text.
                _countingRecallRawScore = GetProperty(countingRecallRawScoreResults.Last, "Data")
                _countingRecallRawScore = GetPipeSeparatedValue(_countingRecallRawScore, "COUNTING_SCORE")
            Else
                ' Clearing here makes WorkingMemoryCompositeRawScore return empty.
                _countingRecallRawScore = String.Empty
            End If

        Catch ex As Exception
            ' A failure leaves the raw score empty.
            _countingRecallRawScore = String.Empty
        End Try

    End Sub

    ''' <summary>
    ''' Date of the last Counting Recall result. WorkingMemoryProcessingSpeedTestDate copies this
    ''' field, so this method must run first.
    ''' </summary>
    Public Sub CountingRecallTestDate()

        ' The Try also covers the CDate conversion below.
        Try

            ' Entity Framework filters by test id and name before loading.
            Dim countingRecallTestDateResults As List(Of Result) = (From r In _database.Results
                                                                   Where r.TestId = ReportHeaderAndComments._testId _
                                                                   AndAlso r.Name = "Counting Recall"
                                                                   Select r).ToList

            ' With no Counting Recall result, the date is empty, and
            ' WorkingMemoryProcessingSpeedTestDate copies that empty value.
            If countingRecallTestDateResults.Count > 0 Then
                ' Takes the last result; CountingRecallTestAge uses the first.
                _countingRecallTestDate = countingRecallTestDateResults.Last.Date.ToShortDateString
                If _countingRecallTestDate = String.Empty Then
                    _countingRecallTestDate = String.Empty
                Else
                    ' The short date text is parsed back with CDate and stored as text again.
                    _countingRecallTestDate = CDate(_countingRecallTestDate)
                End If
            Else
                ' The test has no Counting Recall result.
                _countingRecallTestDate = String.Empty
            End If

        Catch ex As Exception
            ' Query or CDate failures land here.
            _countingRecallTestDate = String.Empty
        End Try

    End Sub

    ''' <summary>
    ''' Same "years:months" rule as WordRecallTestAge, using the first Counting Recall result. There
    ''' is no Try.
    ''' </summary>
    Public Sub CountingRecallTestAge()

        ' Read once for the comparisons below.
        Dim dateOfBirth As Date = ReportHeaderAndComments._dateOfBirth

        ' Loads the whole Results table. With no Try, a database failure goes to the caller.
        Dim countingRecallTestDateResults As List(Of Result) = (From r In _database.Results.ToList
                                                            Where r.Name = "Counting Recall" _
                                                            AndAlso r.TestId = ReportHeaderAndComments._testId
                                                            Select r).ToList

        Dim year As Integer
        Dim month As Integer

        ' With no matching result, the age is empty.
        If countingRecallTestDateResults.Any Then

            ' Uses the first result's date, not the last one shown by CountingRecallTestDate.
            Dim testCompletionDate As Date = countingRecallTestDateResults.First.Date

            If testCompletionDate < dateOfBirth Then
                ' A test date before the date of birth is reported rather than computed.
                _countingRecallTestAge = "Error"
                Exit Sub
            Else
                ' Same year rule as WordRecallTestAge: the year is reduced by one when the test's
                ' "MMdd" sorts before the birthday's.
                year = DateDiff(DateInterval.Year, dateOfBirth, testCompletionDate) - IIf(Format(testCompletionDate, "MMdd") < Format(dateOfBirth, "MMdd"), 1, 0)
            End If

            ' Same month rule: one month less when the birthday's day of month is later than the
            ' test's.
            If dateOfBirth.Day > testCompletionDate.Day Then
                month = DateDiff(DateInterval.Month, dateOfBirth, testCompletionDate) - 1
            Else
                month = DateDiff(DateInterval.Month, dateOfBirth, testCompletionDate)
            End If

            ' Keeps the month part from going negative.
            If month < 0 Then
                month = 0
            Else
                month = month Mod 12
            End If

            ' Born 15 Mar 2010 and tested 10 Aug 2019 gives 112 months, 112 Mod 12 = 4, so "9:4".
            _countingRecallTestAge = year.ToString("#0") & ":" & month.ToString("#0")

        Else
            ' The test has no Counting Recall result.
            _countingRecallTestAge = String.Empty
        End If

    End Sub

    ''' <summary>
    ''' Needs WorkingMemoryCompositeRawScore to run first. An empty composite raw score leaves this
    ''' field empty.
    ''' </summary>
    Public Sub WorkingMemoryCompositeStandardScore()

        ' Both branches and their queries sit inside this Try, so any failure gives an empty
        ' composite standard score.
        Try

            ' WorkingMemoryCompositeRawScore leaves this empty when any of the three raw scores is
            ' missing.
            If _workingMemoryCompositeRawScore = String.Empty Then
                _workingMemoryCompositeStandardScore = String.Empty
                Exit Sub
            End If

            ' Above 60, the lookup has no age-band fallbacks: a 999 cell becomes ">115", and a
            ' missing row also gives ">115" instead of empty. At 60 or below, a missing row gives
            ' empty, and an empty cell falls back as in the recall tests.
            If CInt(_workingMemoryCompositeRawScore.Replace("<", String.Empty).Replace(">", String.Empty)) > 60 Then

                ' Value is matched as text against the "00"-formatted raw score, so a raw score of
                ' 5 is searched as "05".
                Dim workingMemoryCompositeStandardScoreResource As List(Of Resource) = (From r In _database.Resources.ToList
                                                                                    Where r.Name = "TelvoRia.WorkingMemoryComposite.StandardScore" _
                                                                                    AndAlso r.Value = _workingMemoryCompositeRawScore
                                                                                    Select r).ToList

                ' Loads the whole Resources table and filters in memory by name and by the
                ' two-digit raw text.
                If workingMemoryCompositeStandardScoreResource.Count > 0 Then
                    ' Uses the first matching row, read through GetProperty; the branch below
                    ' reads .Data directly.
                    _workingMemoryCompositeStandardScore = GetProperty(workingMemoryCompositeStandardScoreResource.First, "Data")
                    ' Picks the cell for the student's age band. In this branch an empty cell
                    ' stays empty, so the band and centile are empty too.
                    _workingMemoryCompositeStandardScore = GetPipeSeparatedValue(_workingMemoryCompositeStandardScore, ReportHeaderAndComments._ageBand)

                    ' A raw score above 60 whose cell holds 999 is shown as ">115".
                    If _workingMemoryCompositeStandardScore = "999" Then
                        ' ">115" later parses as 115, so the centile reads the cell keyed "115".
                        _workingMemoryCompositeStandardScore = ">115"
                    End If
                Else
                    ' A raw score above 60 with no table row is reported as ">115", not left
                    ' empty.
                    _workingMemoryCompositeStandardScore = ">115"
                End If

            Else

                ' Runs for two-digit raw text up to 60, such as "36" or "05". It loads the whole
                ' Resources table and filters in memory.
                Dim workingMemoryCompositeStandardScoreResource As List(Of Resource) = (From r In _database.Resources.ToList
                                                                                        Where r.Name = "TelvoRia.WorkingMemoryComposite.StandardScore" _
                                                                                        AndAlso r.Value = _workingMemoryCompositeRawScore
                                                                                        Select r).ToList

                ' With no row for this raw text, the standard score is empty.
                If workingMemoryCompositeStandardScoreResource.Count > 0 Then
                    ' Picks the cell for the student's age band from the first matching row.
                    _workingMemoryCompositeStandardScore = GetPipeSeparatedValue(workingMemoryCompositeStandardScoreResource.First.Data, ReportHeaderAndComments._ageBand)

                    ' An empty cell falls back by age band, as in the recall tests.
                    If _workingMemoryCompositeStandardScore = String.Empty Then
                        If ReportHeaderAndComments._ageBand = ">13:5" Then
                            ' Past the last band, a 13:00-13:05 cell of "95" gives ">95".
                            _workingMemoryCompositeStandardScore = ">" & GetPipeSeparatedValue(workingMemoryCompositeStandardScoreResource.ElementAt(0).Data, "13:00-13:05")
                        ElseIf ReportHeaderAndComments._ageBand = "<7:0" Then
                            ' Younger than the first band, the fixed text ">140" gives centile
                            ' "99" later.
                            _workingMemoryCompositeStandardScore = ">140"
                        Else
                            ' Any other band with an empty cell gets the Integer 0, stored as "0".
                            _workingMemoryCompositeStandardScore = 0
                        End If
                    End If
                Else
                    ' No row has this raw text as its Value.
                    _workingMemoryCompositeStandardScore = String.Empty
                End If

            End If

        Catch ex As Exception
            ' Also reached when the CInt above meets non-numeric raw text.
            _workingMemoryCompositeStandardScore = String.Empty
        End Try

    End Sub

    ''' <summary>
    ''' Uses the same band rule as WordRecallConfidenceBand, with the first WorkingMemoryComposite
    ''' ConfidenceBand row. "&gt;115" with a half-width of 6 gives "109-121".
    ''' </summary>
    Public Sub WorkingMemoryCompositeConfidenceBand()

        Try

            ' Depends on WorkingMemoryCompositeStandardScore having run first.
            If _workingMemoryCompositeStandardScore = String.Empty Then
                _workingMemoryCompositeConfidenceBand = String.Empty
                Exit Sub
            End If

            ' Loads the whole Resources table and filters in memory.
            Dim workingMemoryCompositeConfidenceBandResource As List(Of Resource) = (From r In _database.Resources.ToList
                                                                            Where r.Name = "TelvoRia.WorkingMemoryComposite.ConfidenceBand" _
                                                                            Select r).ToList

            If workingMemoryCompositeConfidenceBandResource.Count > 0 Then
                ' Uses the first row; a non-numeric Value throws and the band is empty.
                Dim halfWidth As Double = Double.Parse(workingMemoryCompositeConfidenceBandResource.First.Value)
                ' Get raw data and convert it to double.
                Dim standardScore As Double = Double.Parse(_workingMemoryCompositeStandardScore.Replace("<", String.Empty).Replace(">", String.Empty))
                ' Get confidence band.
                Dim lowerBandLimit As String = IIf((standardScore - halfWidth) < 0, 0, standardScore - halfWidth)
                ' The upper end has no cap.
                Dim upperBandLimit As String = standardScore + halfWidth
                ' Written as "low-high" text.
                _workingMemoryCompositeConfidenceBand = lowerBandLimit & "-" & upperBandLimit

            Else
                _workingMemoryCompositeConfidenceBand = String.Empty
            End If

        Catch ex As Exception
            ' Parse or query failures land here.
            _workingMemoryCompositeConfidenceBand = String.Empty
        End Try

    End Sub

    ''' <summary>
    ''' Uses the same ladder and shared StandardScoreToCentile row as the recall tests. "&gt;115"
    ''' reads the cell keyed "115", "&gt;140" gives "99", and "0" gives "1".
    ''' </summary>
    Public Sub WorkingMemoryCompositeCentileScore()

        Try

            ' Depends on WorkingMemoryCompositeStandardScore having run first.
            If _workingMemoryCompositeStandardScore = String.Empty Then
                _workingMemoryCompositeCentileScore = String.Empty
                Exit Sub
            End If

            ' Entity Framework filters by name; the last matching row is used.
            Dim workingMemoryCompositeCentileResults As List(Of Resource) = (From r In _database.Resources
                           Where r.Name = "TelvoRia.StandardScoreToCentile"
                           Select r).ToList

            ' With no centile row, the centile is empty.
            If workingMemoryCompositeCentileResults.Count > 0 Then

                ' The row's Data is loaded and then replaced by the cell for this score.
                _workingMemoryCompositeCentileScore = workingMemoryCompositeCentileResults.Last.Data

                ' Markers are stripped before parsing, so ">115" becomes 115.
                Dim standardScore As Integer = Integer.Parse(_workingMemoryCompositeStandardScore.Replace(">", String.Empty).Replace("<", String.Empty))

                ' A "0" composite score gives centile "1".
                If standardScore < 65 Then
                    _workingMemoryCompositeCentileScore = 1
                ElseIf standardScore >= 65 AndAlso standardScore <= 69 Then
                    ' Scores 65 to 69 read the cell keyed "60".
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "60")
                ElseIf standardScore >= 70 AndAlso standardScore <= 71 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "70")
                ElseIf standardScore >= 72 AndAlso standardScore <= 73 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "72")
                ElseIf standardScore = 74 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "74")
                ElseIf standardScore >= 75 AndAlso standardScore <= 76 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "75")
                ElseIf standardScore = 77 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "77")
                ElseIf standardScore = 78 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "78")
                ElseIf standardScore = 79 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "79")
                ElseIf standardScore = 80 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "80")
                ElseIf standardScore = 81 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "81")
                ElseIf standardScore = 82 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "82")
                ElseIf standardScore = 83 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "83")
                ElseIf standardScore = 84 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "84")
                ElseIf standardScore = 85 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "85")
                ElseIf standardScore = 86 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "86")
                ElseIf standardScore = 87 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "87")
                ElseIf standardScore = 88 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "88")
                ElseIf standardScore = 89 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "89")
                ElseIf standardScore = 90 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "90")
                ElseIf standardScore = 91 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "91")
                ElseIf standardScore = 92 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "92")
                ElseIf standardScore = 93 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "93")
                ElseIf standardScore = 94 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "94")
                ElseIf standardScore = 95 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "95")
                ElseIf standardScore = 96 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "96")
                ElseIf standardScore = 97 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "97")
                ElseIf standardScore = 98 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "98")
                ElseIf standardScore = 99 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "99")
                ElseIf standardScore = 100 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "100")
                ElseIf standardScore = 101 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "101")
                ElseIf standardScore = 102 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "102")
                ElseIf standardScore = 103 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "103")
                ElseIf standardScore = 104 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "104")
                ElseIf standardScore = 105 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "105")
                ElseIf standardScore = 106 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "106")
                ElseIf standardScore = 107 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "107")
                ElseIf standardScore = 108 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "108")
                ElseIf standardScore = 109 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "109")
                ElseIf standardScore = 110 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "110")
                ElseIf standardScore = 111 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "111")
                ElseIf standardScore = 112 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "112")
                ElseIf standardScore = 113 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "113")
                ElseIf standardScore = 114 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "114")
                ElseIf standardScore = 115 Then
                    ' Reached for a ">115" composite score, which reads the cell keyed "115".
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "115")
                ElseIf standardScore = 116 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "116")
                ElseIf standardScore = 117 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "117")
                ElseIf standardScore = 118 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "118")
                ElseIf standardScore = 119 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "119")
                ElseIf standardScore = 120 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "120")
                ElseIf standardScore = 121 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "121")
                ElseIf standardScore >= 122 AndAlso standardScore <= 123 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "122")
                ElseIf standardScore = 124 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "124")
                ElseIf standardScore = 125 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "125")
                ElseIf standardScore >= 126 AndAlso standardScore <= 127 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "126")
                ElseIf standardScore >= 128 AndAlso standardScore <= 130 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "128")
                ElseIf standardScore >= 131 AndAlso standardScore <= 134 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "131")
                ElseIf standardScore = 135 Then
                    _workingMemoryCompositeCentileScore = GetPipeSeparatedValue(_workingMemoryCompositeCentileScore, "135")
                ElseIf standardScore > 135 Then
                    ' ">140" and any score above 135 give "99".
                    _workingMemoryCompositeCentileScore = 99
                End If

            Else
                ' No StandardScoreToCentile row exists.
                _workingMemoryCompositeCentileScore = String.Empty
            End If

        Catch ex As Exception
            ' Lands here on non-integer score text or a failed query.
            _workingMemoryCompositeCentileScore = String.Empty
        End Try

    End Sub

    ''' <summary>
    ''' Tests the composite raw score, not the composite standard score, so an age equivalent is
    ''' produced even when no standard score was found.
    ''' </summary>
    Public Sub WorkingMemoryCompositeAgeEquivalent()

        ' Both the guard and the parse sit inside this Try.
        Try

            ' Empty whenever any of the three raw scores was missing.
            If _workingMemoryCompositeRawScore = String.Empty Then
                _workingMemoryCompositeAgeEquivalent = String.Empty
                Exit Sub
            End If

            ' Parses the two-digit text, so "05" becomes 5.
            Dim raw As Integer = Integer.Parse(_workingMemoryCompositeRawScore.Replace("<", String.Empty).Replace(">", String.Empty))

            Dim ageEquivalent As String

            ' Below 22 the key is "<22", above 48 it is ">48". Otherwise the key is the two-digit
            ' raw text, e.g. "36". The "00" format means values from 22 to 48 never carry a
            ' leading zero.
            If raw < 22 Then
                ' "05" gives 5, which is below 22, so the key is "<22".
                ageEquivalent = "<22"
            ElseIf raw > 48 Then
                ' "52" gives the key ">48".
                ageEquivalent = ">48"
            Else
                ' The two-digit text itself is the key, so "36" reads the cell stored under "36".
                ageEquivalent = _workingMemoryCompositeRawScore
            End If

            ' Loads the whole Resources table and filters in memory; the last matching row is
            ' used.
            Dim workingMemoryCompositeAgeEquivalentRange As List(Of Resource) = (From r In _database.Resources.ToList
                          Where r.Name = "TelvoRia.WorkingMemoryComposite.AgeEquivalentRanges"
                          Select r).ToList

            If workingMemoryCompositeAgeEquivalentRange.Count > 0 Then
                ' The row's Data is loaded and then replaced by the cell under the key.
                _workingMemoryCompositeAgeEquivalent = workingMemoryCompositeAgeEquivalentRange.Last.Data
                _workingMemoryCompositeAgeEquivalent = GetPipeSeparatedValue(_workingMemoryCompositeAgeEquivalent, ageEquivalent)
            Else
                ' No composite AgeEquivalentRanges row exists.
                _workingMemoryCompositeAgeEquivalent = String.Empty
            End If

        Catch ex As Exception
            ' Parse or query failures leave the age equivalent empty.
            _workingMemoryCompositeAgeEquivalent = String.Empty
        End Try

    End Sub

    ''' <summary>
    ''' Composite raw score = word raw + pattern raw scaled by 30/66 + counting raw. The / and *
    ''' bind before +, so only the pattern score is scaled, and / divides as Double. Format "00"
    ''' rounds to a whole number and pads to two digits. Example: 10, 40 and 8 give 10 + 18.18 + 8 =
    ''' 36.18, stored as "36"; 2, 0 and 3 give "05". Run it after all three raw scores are set and
    ''' before the composite standard score and age equivalent, which both start from this field.
    ''' </summary>
    Public Sub WorkingMemoryCompositeRawScore()

        ' The Try catches CInt failures on non-numeric raw text.
        Try

            ' If any one of the three raw scores is missing, the composite raw score is empty, and
            ' the composite standard score and age equivalent are empty with it.
            If _wordRecallRawScore = String.Empty _
                Or _patternRecallRawScore = String.Empty _
                Or _countingRecallRawScore = String.Empty Then
                ' Because the standard score, age equivalent and processing speed age equivalent
                ' all test this field, they all go empty too.
                _workingMemoryCompositeRawScore = String.Empty
                Exit Sub
            End If

            ' Compute working memory composite raw score.
            _workingMemoryCompositeRawScore = Format(CInt(_wordRecallRawScore) + CInt(_patternRecallRawScore) / 66 * 30 + CInt(_countingRecallRawScore), "00")

        Catch ex As Exception
            ' A raw score such as "abc" makes CInt throw, and the composite raw score is then
            ' empty.
            _workingMemoryCompositeRawScore = String.Empty
        End Try

    End Sub

    ''' <summary>
    ''' Age at testing for the composite, taken from the test's own date, and only when the test is
    ''' marked "Completed"; otherwise the field is empty. The result goes to
    ''' ComparativeResults._workingMemoryCompositeTestAge, because this module has no composite
    ''' test-age field. There is no Try, so a failing query reaches the caller.
    ''' </summary>
    Public Sub WorkingMemoryCompositeTestAge()

        ' Read once for the comparisons below.
        Dim dateOfBirth As Date = ReportHeaderAndComments._dateOfBirth

        ' The whole Tests table is loaded before filtering by id and completion state.
        Dim testCompletionDates As List(Of Test) = (From t In _database.Tests.ToList
                                                    Where t.Id = ReportHeaderAndComments._testId _
                                                    AndAlso t.CompletionState = "Completed"
                                                    Order By t.Id
                                                    Select t).ToList

        ' Year and month stay 0 until computed below.
        Dim year As Integer
        Dim month As Integer

        ' Without a completed test of this id, the composite test age is empty.
        If testCompletionDates.Any Then

            ' Takes the last of the rows sharing this one id.
            Dim testCompletionDate As Date = testCompletionDates.Last.Date

            ' A test date before the date of birth is stored as "Error" in ComparativeResults.
            If testCompletionDate < dateOfBirth Then
                ComparativeResults._workingMemoryCompositeTestAge = "Error"
                Exit Sub
            Else
                ' Same year rule as WordRecallTestAge: born 20 Sep 2010 and tested 10 Aug 2019
                ' gives 8.
                year = DateDiff(DateInterval.Year, dateOfBirth, testCompletionDate) - IIf(Format(testCompletionDate, "MMdd") < Format(dateOfBirth, "MMdd"), 1, 0)
            End If

            ' Same month rule: one month less when the birthday's day of month is later than the
            ' test's.
            If dateOfBirth.Day > testCompletionDate.Day Then
                month = DateDiff(DateInterval.Month, dateOfBirth, testCompletionDate) - 1
            Else
                month = DateDiff(DateInterval.Month, dateOfBirth, testCompletionDate)
            End If

            ' Keeps the month part from going negative.
            If month < 0 Then
                month = 0
            Else
                month = month Mod 12
            End If

            ' For the example above, 106 Mod 12 = 10, so the text is "8:10".
            ComparativeResults._workingMemoryCompositeTestAge = year.ToString("#0") & ":" & month.ToString("#0")
        Else
            ' Also clears the ComparativeResults field, so a value from an earlier test does not
            ' remain.
            ComparativeResults._workingMemoryCompositeTestAge = String.Empty
        End If

    End Sub

    ''' <summary>
    ''' Needs WorkingMemoryProcessingSpeedRawScore to run first. The raw score is a log-ratio with
    ''' two decimals, so the table keys are whole hundredths.
    ''' </summary>
    Public Sub WorkingMemoryProcessingSpeedStandardScore()

        ' Covers the parsing, the key arithmetic and the in-memory query.
        Try

            ' WorkingMemoryProcessingSpeedRawScore leaves this empty when the test has no Counting
            ' Recall result or a conversion fails.
            If _workingMemoryProcessingSpeedRawScore = String.Empty Then
                ' Unlike the other standard scores, a missing raw score gives "0" rather than
                ' empty, so the confidence band and centile methods do not skip it.
                _workingMemoryProcessingSpeedStandardScore = 0
                ' Exits with "0" in place, so the band becomes "0-" plus the half-width, and the
                ' centile becomes "1".
                Exit Sub
            End If

            ' Raw scores above 1.04 get standard score "0" with no table lookup. The band and
            ' centile still run, and the centile comes out as 1.
            If CDbl(_workingMemoryProcessingSpeedRawScore.Replace("<", String.Empty).Replace(">", String.Empty)) > 1.04 Then
                ' A raw score of "1.20" (timing 1200, percent 75) is above 1.04, so it gets "0"
                ' and centile "1".
                _workingMemoryProcessingSpeedStandardScore = "0"
            Else
                ' Table key in whole hundredths; only even keys are used.
                Dim tableKey As Integer
                ' Scales the raw score to hundredths and moves an odd value up to the next even
                ' one, so only even keys are looked up. "0.57" gives 58; "0.62" stays 62.
                Dim hundredths As Double = CDbl(_workingMemoryProcessingSpeedRawScore) * 100
                ' "-0.22" gives -22, which is even and kept; "0.93" gives 93, which is odd.
                If (CInt(hundredths) Mod 2) = 0 Then
                    tableKey = CInt(hundredths)
                Else
                    ' Adds one before CInt, so 93 becomes 94 and -31 becomes -30.
                    tableKey = CInt(hundredths + 1)
                End If
                ' Keys above 104 are looked up as 999.
                If tableKey > 104 Then
                    tableKey = 999
                End If

                ' The filter runs in memory over the whole Resources table. AndAlso stops CDbl
                ' from running on rows with other names, whose Value need not be numeric. A
                ' non-numeric Value on a row with this name throws, and the Catch empties the
                ' score.
                Dim workingMemoryProcessingSpeedStandardScoreResource As List(Of Resource) = (From r In _database.Resources.ToList
                                                                        Where r.Name = "TelvoRia.WorkingMemoryProcessingSpeed.StandardScore" _
                                                                        AndAlso CDbl(r.Value) = tableKey
                                                                        Select r).ToList

                ' The match is numeric, so a Value such as "58" meets key 58 by number rather than
                ' by text. Without a match the standard score is empty.
                If workingMemoryProcessingSpeedStandardScoreResource.Count > 0 Then
                    ' Uses the first matching row, read through GetProperty.
                    _workingMemoryProcessingSpeedStandardScore = GetProperty(workingMemoryProcessingSpeedStandardScoreResource.First, "Data")
                    ' Picks the cell for the student's age band.
                    _workingMemoryProcessingSpeedStandardScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedStandardScore, ReportHeaderAndComments._ageBand)

                    ' A band with no cell falls back as in the recall tests: ">13:5" takes the
                    ' 13:00-13:05 value prefixed with ">", "<7:0" gives ">140", and any other band
                    ' gives "0".
                    If _workingMemoryProcessingSpeedStandardScore = String.Empty Then
                        If ReportHeaderAndComments._ageBand = ">13:5" Then
                            ' Past the last band, a 13:00-13:05 cell of "102" gives ">102".
                            _workingMemoryProcessingSpeedStandardScore = ">" & GetPipeSeparatedValue(workingMemoryProcessingSpeedStandardScoreResource.First.Data, "13:00-13:05")
                        ElseIf ReportHeaderAndComments._ageBand = "<7:0" Then
                            ' Younger than the first band, the fixed text ">140" later gives
                            ' centile "99".
                            _workingMemoryProcessingSpeedStandardScore = ">140"
                        Else
                            ' Any other band with an empty cell gets the Integer 0, stored as "0".
                            _workingMemoryProcessingSpeedStandardScore = 0
                        End If
                    ElseIf _workingMemoryProcessingSpeedStandardScore = "999" Then
                        ' For this measure a 999 cell is shown as ">140".
                        _workingMemoryProcessingSpeedStandardScore = ">140"
                    End If

                Else
                    ' No row has a Value equal to this key.
                    _workingMemoryProcessingSpeedStandardScore = String.Empty
                End If
            End If

        Catch ex As Exception
            ' Also reached on non-numeric raw text, or on a row with this name whose Value CDbl
            ' cannot convert.
            _workingMemoryProcessingSpeedStandardScore = String.Empty
        End Try

    End Sub

    ''' <summary>
    ''' Same band rule as the recall tests, written from the Doubles directly. Score 92 with
    ''' half-width 7 gives "85-99"; score 3 with half-width 7 gives "0-10".
    ''' </summary>
    Public Sub WorkingMemoryProcessingSpeedConfidenceBand()

        ' The Try covers the query and both parses.
        Try

            ' Empty only after a failure in WorkingMemoryProcessingSpeedStandardScore, since a
            ' missing raw score gives "0".
            If _workingMemoryProcessingSpeedStandardScore = String.Empty Then
                _workingMemoryProcessingSpeedConfidenceBand = String.Empty
                Exit Sub
            End If

            ' Loads the whole Resources table and filters in memory.
            Dim workingMemoryProcessingSpeedConfidenceBandResource As List(Of Resource) = (From r In _database.Resources.ToList
                                                                             Where r.Name = "TelvoRia.WorkingMemoryProcessingSpeed.ConfidenceBand"
                                                                             Select r).ToList

            ' With no ConfidenceBand row for processing speed, the band is empty.
            If workingMemoryProcessingSpeedConfidenceBandResource.Count > 0 Then
                ' Uses the first row; a non-numeric Value throws and the band is empty.
                Dim halfWidth As Double = Double.Parse(workingMemoryProcessingSpeedConfidenceBandResource.First.Value)
                ' Markers are stripped, so ">140" is parsed as 140 and gives "133-147" with a
                ' half-width of 7.
                Dim standardScore As Double = Double.Parse(_workingMemoryProcessingSpeedStandardScore.Replace("<", String.Empty).Replace(">", String.Empty))

                ' A "0" score with a half-width of 7 gives "0-7".
                If (standardScore - halfWidth) < 0 Then
                    _workingMemoryProcessingSpeedConfidenceBand = "0-" & (standardScore + halfWidth).ToString
                Else
                    ' The Doubles become text through ToString in the current culture, so a
                    ' fractional half-width keeps its decimals.
                    _workingMemoryProcessingSpeedConfidenceBand = (standardScore - halfWidth).ToString & "-" & (standardScore + halfWidth).ToString
                End If

            Else
                ' No ConfidenceBand row exists.
                _workingMemoryProcessingSpeedConfidenceBand = String.Empty
            End If

        Catch ex As Exception
            ' Parse or query failures land here.
            _workingMemoryProcessingSpeedConfidenceBand = String.Empty
        End Try

    End Sub

    ''' <summary>
    ''' Same centile ladder as the recall tests. A "0" standard score, from a raw score above 1.04
    ''' or a missing one, gives centile 1.
    ''' </summary>
    Public Sub WorkingMemoryProcessingSpeedCentileScore()

        ' The guard, query and parse sit inside this Try.
        Try

            ' Empty only after a failure in WorkingMemoryProcessingSpeedStandardScore.
            If _workingMemoryProcessingSpeedStandardScore = String.Empty Then
                _workingMemoryProcessingSpeedCentileScore = String.Empty
                Exit Sub
            End If

            ' Entity Framework filters by name; the last matching row is used.
            Dim workingMemoryProcessingSpeedCentileResults As List(Of Resource) = (From r In _database.Resources
                           Where r.Name = "TelvoRia.StandardScoreToCentile"
                           Select r).ToList

            ' With no centile row, the centile is empty.
            If workingMemoryProcessingSpeedCentileResults.Count > 0 Then

                ' The row's Data is loaded and then replaced by the cell for this score.
                _workingMemoryProcessingSpeedCentileScore = workingMemoryProcessingSpeedCentileResults.Last.Data

                ' A table cell with a decimal point throws in Integer.Parse, and the Catch leaves
                ' the centile empty.
                Dim standardScore As Integer = Integer.Parse(_workingMemoryProcessingSpeedStandardScore.Replace(">", String.Empty).Replace("<", String.Empty))

                If standardScore < 65 Then
                    ' Reached for "0", which processing speed produces for raw scores above 1.04
                    ' and for missing ones.
                    _workingMemoryProcessingSpeedCentileScore = 1
                ElseIf standardScore >= 65 AndAlso standardScore <= 69 Then
                    ' Scores 65 to 69 read the cell keyed "60".
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "60")
                ElseIf standardScore >= 70 AndAlso standardScore <= 71 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "70")
                ElseIf standardScore >= 72 AndAlso standardScore <= 73 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "72")
                ElseIf standardScore = 74 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "74")
                ElseIf standardScore >= 75 AndAlso standardScore <= 76 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "75")
                ElseIf standardScore = 77 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "77")
                ElseIf standardScore = 78 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "78")
                ElseIf standardScore = 79 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "79")
                ElseIf standardScore = 80 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "80")
                ElseIf standardScore = 81 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "81")
                ElseIf standardScore = 82 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "82")
                ElseIf standardScore = 83 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "83")
                ElseIf standardScore = 84 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "84")
                ElseIf standardScore = 85 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "85")
                ElseIf standardScore = 86 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "86")
                ElseIf standardScore = 87 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "87")
                ElseIf standardScore = 88 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "88")
                ElseIf standardScore = 89 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "89")
                ElseIf standardScore = 90 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "90")
                ElseIf standardScore = 91 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "91")
                ElseIf standardScore = 92 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "92")
                ElseIf standardScore = 93 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "93")
                ElseIf standardScore = 94 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "94")
                ElseIf standardScore = 95 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "95")
                ElseIf standardScore = 96 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "96")
                ElseIf standardScore = 97 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "97")
                ElseIf standardScore = 98 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "98")
                ElseIf standardScore = 99 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "99")
                ElseIf standardScore = 100 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "100")
                ElseIf standardScore = 101 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "101")
                ElseIf standardScore = 102 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "102")
                ElseIf standardScore = 103 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "103")
                ElseIf standardScore = 104 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "104")
                ElseIf standardScore = 105 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "105")
                ElseIf standardScore = 106 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "106")
                ElseIf standardScore = 107 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "107")
                ElseIf standardScore = 108 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "108")
                ElseIf standardScore = 109 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "109")
                ElseIf standardScore = 110 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "110")
                ElseIf standardScore = 111 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "111")
                ElseIf standardScore = 112 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "112")
                ElseIf standardScore = 113 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "113")
                ElseIf standardScore = 114 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "114")
                ElseIf standardScore = 115 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "115")
                ElseIf standardScore = 116 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "116")
                ElseIf standardScore = 117 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "117")
                ElseIf standardScore = 118 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "118")
                ElseIf standardScore = 119 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "119")
                ElseIf standardScore = 120 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "120")
                ElseIf standardScore = 121 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "121")
                ElseIf standardScore >= 122 AndAlso standardScore <= 123 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "122")
                ElseIf standardScore = 124 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "124")
                ElseIf standardScore = 125 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "125")
                ElseIf standardScore >= 126 AndAlso standardScore <= 127 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "126")
                ElseIf standardScore >= 128 AndAlso standardScore <= 130 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "128")
                ElseIf standardScore >= 131 AndAlso standardScore <= 134 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "131")
                ElseIf standardScore = 135 Then
                    _workingMemoryProcessingSpeedCentileScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedCentileScore, "135")
                ElseIf standardScore > 135 Then
                    ' ">140" from a 999 cell or from the youngest band gives "99".
                    _workingMemoryProcessingSpeedCentileScore = 99
                End If

            Else
                ' No StandardScoreToCentile row exists.
                _workingMemoryProcessingSpeedCentileScore = String.Empty
            End If

        Catch ex As Exception
            ' Lands here on non-integer score text or a failed query.
            _workingMemoryProcessingSpeedCentileScore = String.Empty
        End Try

    End Sub

    ''' <summary>
    ''' Both raw scores must be present, although only the processing speed raw score feeds the key.
    ''' The raw score is scaled to hundredths with CInt for the range checks, so "0.57" gives 57.
    ''' Below 44 the key is "&lt;0.44"; above 76 the key is "&lt;7:0".
    ''' </summary>
    Public Sub WorkingMemoryProcessingSpeedAgeEquivalent()

        ' Covers the parse, the key building and the query.
        Try

            ' Or evaluates both sides. Both are plain string comparisons, so that has no side
            ' effect.
            If _workingMemoryProcessingSpeedRawScore = String.Empty _
                Or _workingMemoryCompositeRawScore = String.Empty Then
                ' Empty when either raw score is missing, even if the processing speed raw score
                ' alone would give a key.
                _workingMemoryProcessingSpeedAgeEquivalent = String.Empty
                Exit Sub
            End If

            ' Get the value of processing speed raw score to be used in comparison.
            Dim compValue As Integer = CInt(Double.Parse(_workingMemoryProcessingSpeedRawScore.Replace("<", String.Empty).Replace(">", String.Empty)) * 100)

            ' Holds the lookup key, not the result.
            Dim ageEquivalent As String

            ' See if the computed value is approximated value.
            If compValue < 44 Then
                ' "0.30" gives 30 and the key "<0.44"; a negative raw such as "-0.22" gives -22
                ' and the same key.
                ageEquivalent = "<0.44"
            ElseIf compValue > 76 Then
                ' "0.80" gives 80, so the key is "<7:0".
                ageEquivalent = "<7:0"
            Else
                ' The raw text is turned into a Double and back into text in the current culture,
                ' so "0.60" becomes the key "0.6" and "0.57" stays "0.57".
                ageEquivalent = CDbl(_workingMemoryProcessingSpeedRawScore)
                ' Reparses the key just built for the range checks below.
                Dim comp As Double = CDbl(ageEquivalent)
                ' Check if the value is less than 0.44 or greater than 0.76
                If comp < 0.44 Then
                    ' For raw text with two decimals, compValue is at least 44 on this path, so
                    ' the key is usually left as it is.
                    ageEquivalent = "<0.44"
                ElseIf comp > 0.76 Then
                    ' For raw text with two decimals, compValue is at most 76 on this path, so the
                    ' key is usually left as it is.
                    ageEquivalent = ">0.76"
                End If
            End If

            ' Loads the whole Resources table and filters in memory; the last matching row is
            ' used.
            Dim workingMemoryProcessingSpeedAgeEquivalentRange As List(Of Resource) = (From r In _database.Resources.ToList
                          Where r.Name = "TelvoRia.WorkingMemoryProcessingSpeed.AgeEquivalentRanges"
                          Select r).ToList

            If workingMemoryProcessingSpeedAgeEquivalentRange.Count > 0 Then
                ' The row's Data is loaded and then replaced by the cell under the key.
                _workingMemoryProcessingSpeedAgeEquivalent = workingMemoryProcessingSpeedAgeEquivalentRange.Last.Data
                _workingMemoryProcessingSpeedAgeEquivalent = GetPipeSeparatedValue(_workingMemoryProcessingSpeedAgeEquivalent, ageEquivalent)
            Else
                ' No processing speed AgeEquivalentRanges row exists.
                _workingMemoryProcessingSpeedAgeEquivalent = String.Empty
            End If

        Catch ex As Exception
            ' Parse or query failures leave the age equivalent empty.
            _workingMemoryProcessingSpeedAgeEquivalent = String.Empty
        End Try

    End Sub

    ''' <summary>
    ''' Raw score = log10 of the Counting Recall part-1 average timing divided by its percent
    ''' correct, formatted "0.00". Both values come from the last Counting Recall result of the
    ''' test. Because / divides as Double, 2000 and 80 give log10(25) = 1.3979, stored as
    ''' "1.40". Empty or non-numeric text throws in CInt, and the Catch leaves the field empty. Run
    ''' it before the processing speed standard score and age equivalent.
    ''' </summary>
    Public Sub WorkingMemoryProcessingSpeedRawScore()

        ' The Try covers the query, both CInt conversions, the division and the formatting.
        Try

            ' Define variables.
            Dim averageTiming As Integer = 0
            ' Both values are Integers, so CInt rounds any decimal text; a timing of "1500.6"
            ' becomes 1501.
            Dim percentCorrect As Integer = 0

            ' Get raw data.
            Dim workingMemoryProcessingSpeedRawScoreResults As List(Of Result) = (From r In _database.Results.ToList
                                          Where r.TestId = ReportHeaderAndComments._testId _
                                          AndAlso r.Name = "Counting Recall"
                                          Select r).ToList

            ' With no Counting Recall result the raw score is empty, and
            ' WorkingMemoryProcessingSpeedStandardScore then gives "0".
            If workingMemoryProcessingSpeedRawScoreResults.Count = 0 Then
                ' The standard score method then gives "0" for processing speed.
                _workingMemoryProcessingSpeedRawScore = String.Empty
                Exit Sub
            End If

            ' Get the last raw score data.
            _workingMemoryProcessingSpeedRawScore = workingMemoryProcessingSpeedRawScoreResults.Last.Data
            ' Here the field holds the average-timing text, not yet the raw score.
            _workingMemoryProcessingSpeedRawScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedRawScore, "COUNTING_PART_1_AVERAGE_TIMINGS")
            ' A missing or non-numeric timing throws here, and the Catch empties the field.
            averageTiming = CInt(_workingMemoryProcessingSpeedRawScore)
            ' The field doubles as scratch space. Data is read again so that the second key is
            ' looked up in the full record, not in the timing value just extracted.
            _workingMemoryProcessingSpeedRawScore = workingMemoryProcessingSpeedRawScoreResults.Last.Data
            ' Here the field holds the percent-correct text.
            _workingMemoryProcessingSpeedRawScore = GetPipeSeparatedValue(_workingMemoryProcessingSpeedRawScore, "COUNTING_PERCENT_CORRECT")
            ' A percent of 0 does not throw in the division below, because / between Integers
            ' gives a Double. 1200 / 75 = 16 gives log10 1.204, stored as "1.20"; 60 / 100 = 0.6
            ' gives -0.22.
            percentCorrect = CInt(_workingMemoryProcessingSpeedRawScore)

            ' Compute processing speed raw score.
            _workingMemoryProcessingSpeedRawScore = Format((Math.Log10(averageTiming / percentCorrect)), "0.00")

        Catch ex As Exception

            ' If there's an error, eat the exception for now but display an empty string.

            _workingMemoryProcessingSpeedRawScore = String.Empty

        End Try

    End Sub

    ''' <summary>
    ''' Processing speed comes from the Counting Recall data, so its date is copied from there.
    ''' CountingRecallTestDate must run first, or the previous value is copied.
    ''' </summary>
    Public Sub WorkingMemoryProcessingSpeedTestDate()

        ' Retrieve the completion date for the Counting Recall test, which contains the data for working memory processing speed.
        _workingMemoryProcessingSpeedTestDate = _countingRecallTestDate

    End Sub

    ''' <summary>
    ''' Age at testing comes from the "CountingRecall" entry in the test's own Data, not from the
    ''' Results table. Unlike the other test-age methods, this one has a Try, so any failure leaves
    ''' the field empty.
    ''' </summary>
    Public Sub WorkingMemoryProcessingSpeedTestAge()

        ' Unlike the other test-age methods, this one catches every failure, including the
        ' text-to-Date conversion.
        Try

            ' Read once for the comparisons below.
            Dim dateOfBirth As Date = ReportHeaderAndComments._dateOfBirth
            ' Year and month stay 0 until computed below.
            Dim year As Integer
            Dim month As Integer

            ' Loads the whole Tests table and filters by id only, with no completion-state check,
            ' unlike WorkingMemoryCompositeTestAge.
            Dim workingMemoryProcessingSpeedTestDateResults As List(Of Test) = (From t In _database.Tests.ToList
                                                                                Where t.Id = ReportHeaderAndComments._testId
                                                                                Order By t.Id
                                                                                Select t).ToList

            ' With no test of this id, the age is empty.
            If workingMemoryProcessingSpeedTestDateResults.Any Then

                ' The text converts to Date implicitly using the current culture. Text that does
                ' not convert throws and is caught.
                Dim testCompletionDate As Date = GetPipeSeparatedValue(workingMemoryProcessingSpeedTestDateResults.First.Data, "CountingRecall")

                ' A CountingRecall date before the date of birth is stored as "Error".
                If testCompletionDate < dateOfBirth Then
                    _workingMemoryProcessingSpeedTestAge = "Error"
                    Exit Sub
                Else
                    ' Same year rule as WordRecallTestAge: born 20 Sep 2010 and tested 10 Aug 2019
                    ' gives 8.
                    year = DateDiff(DateInterval.Year, dateOfBirth, testCompletionDate) - IIf(Format(testCompletionDate, "MMdd") < Format(dateOfBirth, "MMdd"), 1, 0)
                End If

                ' Same month rule: one month less when the birthday's day of month is later than
                ' the test's.
                If dateOfBirth.Day > testCompletionDate.Day Then
                    month = DateDiff(DateInterval.Month, dateOfBirth, testCompletionDate) - 1
                Else
                    month = DateDiff(DateInterval.Month, dateOfBirth, testCompletionDate)
                End If

                ' Keeps the month part from going negative.
                If month < 0 Then
                    month = 0
                Else
                    month = month Mod 12
                End If

                ' Born 15 Mar 2010 and tested 10 Aug 2019 gives "9:4".
                _workingMemoryProcessingSpeedTestAge = year.ToString("#0") & ":" & month.ToString("#0")
            Else
                ' No test of this id exists.
                _workingMemoryProcessingSpeedTestAge = String.Empty
            End If

        Catch
            ' Any failure, such as a CountingRecall value that does not convert to a date, leaves
            ' the field empty.
            _workingMemoryProcessingSpeedTestAge = String.Empty
        End Try

    End Sub

End Module

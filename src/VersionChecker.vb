''' <summary>
''' Checks a product's version against a list fetched from a version server and reports the outcome
''' through CheckComplated. Check validates its arguments, starts an asynchronous download of the
''' server URL with the product id as a query value, and sets IsChecking so a second check is
''' refused until the first ends. The completion handler parses the downloaded text into one
''' Hashtable per data line, picks the row whose ProductId matches, and compares that row's Version
''' with the caller's version using VersionCompare. It then disposes the client, raises the event
''' and clears IsChecking. VersionCompare also checks the list's format version against
''' CheckerVersion, and CheckResult carries the outcome together with the matched row.
''' </summary>
Friend Class VersionChecker
    Friend Const CheckerVersion As String = "1.0.0.0"
    Friend Const VersionInfoFormatVersion As String = "1.0.0.0"

    Friend Event CheckComplated(ByVal result As CheckResult)

    Public Property IsChecking() As Boolean = False

    Private _productId As String = ""
    Private _compareVersion As String = ""

    Private WithEvents VersionServerWebClient As Net.WebClient
    Public Function Check(ByVal versionServerURL As String, ByVal productId As String, ByVal compareVersion As String) As Boolean
        ' Only one download may be pending at a time. IsChecking is cleared only after the
        ' completion event has been raised, or by NavigateStop.
        If IsChecking Then
            Return False
        End If
        If versionServerURL.Trim.Length = 0 Then
            Return False
        End If
        If productId.Trim.Length = 0 Then
            Return False
        End If
        ' Because the pattern is not anchored, any string that contains a digit passes this check.
        ' For example, "v2" is accepted.
        If VersionCompare.VersionFormatCheck(compareVersion) = False Then
            Return False
        End If
        _productId = productId
        _compareVersion = compareVersion

        VersionServerWebClient = New Net.WebClient
        ' The product id is appended to the URL as it is, after "?id=".
        Dim uri As New Uri(versionServerURL & "?id=" & productId)
        VersionServerWebClient.DownloadStringAsync(uri)
        IsChecking = True
        Return True
    End Function

    Private Sub VersionServerWebClient_DownloadStringCompleted(ByVal sender As Object, ByVal e As System.Net.DownloadStringCompletedEventArgs) Handles VersionServerWebClient.DownloadStringCompleted
        Dim result As CheckResult

        Dim versionCheckResultHTML As String
        If e.Error Is Nothing AndAlso Not e.Cancelled Then
            versionCheckResultHTML = e.Result

            result = ExecuteVersionCompare(versionCheckResultHTML)
        Else
            ' Download errors and cancellations are both reported as IsFailed with no row data.
            result = New CheckResult(CheckResult.Results.IsFailed, Nothing)
        End If

        VersionServerWebClient.Dispose()
        VersionServerWebClient = Nothing

        ' Handlers run while IsChecking is still True, so a Check call made from inside a handler
        ' returns False.
        RaiseEvent CheckComplated(result)
        IsChecking = False
    End Sub


    Private Function ExecuteVersionCompare(ByVal versionInfoHTML As String) As CheckResult
        Dim result As CheckResult = Nothing

        Dim versionInfoList As New ArrayList
        Dim CheckedSuccessfully As Boolean = False

        'ダウンロード結果をパース
        Try
            CheckedSuccessfully = False
            Dim itemNames() As String = Nothing

            Dim downloadData As String = versionInfoHTML
            ' "<BR>" markers are removed and all line endings are normalized to LF before
            ' splitting, so the parser sees plain lines. Blank lines are skipped and are not
            ' counted.
            downloadData = downloadData.Replace("<BR>", "")
            downloadData = downloadData.Replace(vbCrLf, vbLf)
            downloadData = downloadData.Replace(vbCr, vbLf)

            Dim lines() As String = downloadData.Split(vbLf)
            Dim lineNumber As Integer = 0
            For Each line As String In lines
                If line.Trim.Length = 0 Then
                    Continue For
                End If
                lineNumber += 1

                Select Case lineNumber

                    Case 1
                        Dim versionExpression As String = line.Trim.Substring(1)
                        Dim versionComparer As New VersionCompare
                        versionComparer.Compare(versionExpression, CheckerVersion)
                        If versionComparer.Result = VersionCompare.Results.Failed Then
                            Exit Try
                        ElseIf versionComparer.Result = VersionCompare.Results.Same Then
                            'Continue 
                        ElseIf versionComparer.FirstDifferenceIndex = 0 Then
                            Exit Try
                        ElseIf versionComparer.FirstDifferenceIndex = 1 AndAlso versionComparer.FirstDifferenceCompareValue < 0 Then
                            '下位バージョンでは検知できない情報であるため
                            Exit Try
                        End If

                    Case 2
                        ' The second line lists the column names after one leading character,
                        ' separated by tabs. These names become the keys of every row.
                        itemNames = line.Trim.Substring(1).Split(vbTab)

                    Case Else
                        'データライン
                        Dim itemValues() As String = line.Split(vbTab)

                        Dim versionInfo As New Hashtable
                        For index As Integer = 0 To itemNames.Length - 1
                            Dim itemValue As String = ""
                            If itemValues.Length - 1 >= index Then
                                itemValue = itemValues(index)
                            End If
                            versionInfo.Add(itemNames(index), itemValue)
                        Next
                        versionInfoList.Add(versionInfo)
                End Select

            Next
            CheckedSuccessfully = True
        Catch ex As Exception
            CheckedSuccessfully = False
        End Try

        'ダウンロードかパースに失敗した場合
        If CheckedSuccessfully = False Then
            result = New CheckResult(CheckResult.Results.IsFailed, Nothing)
            Return result
        End If


        'バージョン比較を行う
        Try
            CheckedSuccessfully = False
            Dim version As String = ""
            Dim versionInfo As Hashtable = Nothing


            ' Every row is scanned, so if several rows share the same ProductId, the last one
            ' wins. The match is case-insensitive. A row without a ProductId column throws and is
            ' caught below as IsFailed.
            For Each item As Hashtable In versionInfoList


                If item("ProductId").ToLower = _productId.ToLower Then
                    version = item("Version")
                    versionInfo = item
                End If
            Next

            Dim versionComparer As New VersionCompare
            ' The server version goes on the left and the caller's version on the right. So IsOld
            ' means the caller's version is lower than the server's, and IsNew means it is higher.
            ' With no matching row the version stays "", which makes the comparison fail.
            versionComparer.Compare(version, _compareVersion)
            Select Case versionComparer.Result
                Case VersionCompare.Results.Failed
                    result = New CheckResult(CheckResult.Results.IsFailed, versionInfo)
                Case VersionCompare.Results.Same
                    result = New CheckResult(CheckResult.Results.IsSame, versionInfo)
                Case VersionCompare.Results.RightIsNew
                    result = New CheckResult(CheckResult.Results.IsNew, versionInfo)
                Case VersionCompare.Results.RightIsOld
                    result = New CheckResult(CheckResult.Results.IsOld, versionInfo)
                Case Else
                    result = New CheckResult(CheckResult.Results.IsFailed, versionInfo)
            End Select

            CheckedSuccessfully = True
        Catch ex As Exception
            result = New CheckResult(CheckResult.Results.IsFailed, Nothing)
        End Try

        Return result
    End Function


    ''' <summary>
    ''' Cancels and drops the client, and ends the check, since dropping the client unhooks the
    ''' completed handler that would clear IsChecking. Any exception is ignored.
    ''' </summary>
    Public Sub NavigateStop()
        Try
            If Not VersionServerWebClient Is Nothing Then
                VersionServerWebClient.CancelAsync()
                VersionServerWebClient.Dispose()
                VersionServerWebClient = Nothing
                IsChecking = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Compares two dotted version strings segment by segment as integers. It records a value for
    ''' each segment and keeps the first index where they differ.
    ''' </summary>
    Friend Class VersionCompare
        Private _isFailed As Boolean
        Private _versionExpression1 As String
        Private _versionExpression2 As String
        Private _versionNumbers1() As String
        Private _versionNumbers2() As String
        Private _versionNumberCompares() As Integer
        Private _firstDifferenceIndex As Integer
        Private _firstDifferenceCompareValue As Integer

        Friend Enum Results
            Failed
            '同じ
            Same
            '2が1より古い
            RightIsOld
            '2が1より新しい
            RightIsNew
        End Enum

        ''' <summary>
        ''' Failed covers an invalid format, a conversion error, and a Compare that has not yet been
        ''' run.
        ''' </summary>
        Friend ReadOnly Property Result() As Results
            Get
                If _isFailed Then
                    Return Results.Failed
                End If
                If _versionNumberCompares Is Nothing Then
                    Return Results.Failed
                End If
                ' Index -1 means no segment differed.
                If _firstDifferenceIndex = -1 Then
                    Return Results.Same
                End If
                If _firstDifferenceCompareValue < 0 Then
                    Return Results.RightIsOld
                End If
                If 0 < _firstDifferenceCompareValue Then
                    Return Results.RightIsNew
                End If
            End Get
        End Property

        Friend ReadOnly Property FirstDifferenceIndex() As Integer
            Get
                Return _firstDifferenceIndex
            End Get
        End Property

        Friend ReadOnly Property FirstDifferenceCompareValue() As Integer
            Get
                Return _firstDifferenceCompareValue
            End Get
        End Property

        ''' <summary>
        ''' The pattern only has to match somewhere in the string, so IsMatch is true whenever a
        ''' digit appears anywhere in it.
        ''' </summary>
        Friend Shared Function VersionFormatCheck(ByVal expression As String) As Boolean
            Dim checkRegex As New Text.RegularExpressions.Regex("[0-9]+(\.[0-9])*")
            If checkRegex.IsMatch(expression) Then
                Return True
            End If
            Return False
        End Function

        Friend Sub Compare(ByVal expression1 As String, ByVal expression2 As String)
            Try
                _isFailed = False
                _versionExpression1 = ""
                _versionExpression2 = ""
                _versionNumbers1 = Nothing
                _versionNumbers2 = Nothing
                _versionNumberCompares = Nothing
                _firstDifferenceIndex = -1
                _firstDifferenceCompareValue = 0

                If VersionFormatCheck(expression1) Then
                    _versionExpression1 = expression1
                    _versionNumbers1 = expression1.Split(".")
                End If
                If VersionFormatCheck(expression2) Then
                    _versionExpression2 = expression2
                    _versionNumbers2 = expression2.Split(".")
                End If

                If _versionExpression1 = "" Or _versionExpression2 = "" Then
                    _isFailed = True
                    Exit Sub
                End If

                Dim versionNumberLengthLimit As Integer = Math.Max(_versionNumbers1.Length, _versionNumbers2.Length)

                ' The array is as long as the longer version, so extra segments on either side
                ' count as a difference.
                ReDim _versionNumberCompares(versionNumberLengthLimit - 1)

                Dim isSame As Boolean = False
                Dim v1, v2 As Integer
                For index As Integer = 0 To versionNumberLengthLimit - 1
                    isSame = False

                    If _versionNumbers1.Length > index And _versionNumbers2.Length > index Then
                        ' Assigning the text segments to Integer converts them. A non-numeric
                        ' segment throws, and the Catch below turns that into Failed.
                        v1 = _versionNumbers1(index)
                        v2 = _versionNumbers2(index)
                        If v1 = v2 Then
                            _versionNumbers1(index) = 0
                            isSame = True
                        End If
                        ' A value of -1 means the left segment is higher, and 1 means the right
                        ' segment is higher. For example, "1.2.3" against "1.3" first differs at
                        ' index 1 with value 1, so the result is RightIsNew.
                        If v1 > v2 Then
                            _versionNumberCompares(index) = -1
                        End If
                        If v1 < v2 Then
                            _versionNumberCompares(index) = 1
                        End If
                    Else
                        ' When only one side has a segment, the value is -2 if the left side is
                        ' longer and 2 if the right side is longer. For example, "1.2" against
                        ' "1.2.0" gives 2 at index 2, so the result is RightIsNew.
                        If _versionNumbers2.Length - 1 < index Then
                            _versionNumberCompares(index) = -2
                        End If
                        If _versionNumbers1.Length - 1 < index Then
                            _versionNumberCompares(index) = 2
                        End If
                    End If

                    If isSame = False And _firstDifferenceIndex = -1 Then
                        _firstDifferenceIndex = index
                        _firstDifferenceCompareValue = _versionNumberCompares(index)
                    End If
                Next
            Catch ex As Exception
                _isFailed = True
            End Try
        End Sub
    End Class

    ''' <summary>
    ''' Outcome of one check. VersionInfo holds the matched row keyed by the header names, or
    ''' Nothing when no row was reached or the check failed early.
    ''' </summary>
    Friend Class CheckResult

        Private _result As Results

        Private _versionInfo As Hashtable

        Friend Enum Results
            IsFailed
            IsSame
            IsNew
            IsOld
        End Enum

        Public ReadOnly Property Result() As Results
            Get
                Return _result
            End Get
        End Property

        Public ReadOnly Property VersionInfo() As Hashtable
            Get
                Return _versionInfo
            End Get

        End Property


        Public Sub New(ByVal result As Results, ByVal versionInfo As Hashtable)
            _result = result
            _versionInfo = versionInfo
        End Sub
    End Class

End Class

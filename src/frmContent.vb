''' <summary>
''' Shows the stored entries for the code in icdCode and for its shorter prefixes. The form's Load
''' event shows a waiting label and picture, calls ShowCode once and then hides them, so icdCode
''' must be set before the form is loaded. ShowCode builds the query and walks the returned rows. It
''' gathers up to 17 description strings per row into flat arrays, adds Includes, Excludes1 and
''' Excludes2 lines to their own boxes, and sets the CC/MCC label. It then appends the descriptions
''' to txtDesc1, noting where each one starts and how long it is, and goes back over those spans to
''' set each one's font and colour.
''' </summary>
Public Class frmContent

    ''' <summary>
    ''' Read by ShowCode. It must not be Nothing, because ShowCode reads its Length before any check
    ''' and would throw a NullReferenceException.
    ''' </summary>
    Public icdCode As String
    Private CM As New CM

    Private Sub frmContent_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.AutoSizeMode = Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FormBorderStyle = windows.forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False

        Me.txtCode1.Font = boldFont
        Me.txtin1.Font = tagFont
        Me.txtex11.Font = tagFont
        Me.txtex21.Font = tagFont

        Me.Label23.Visible = True
        ' DoEvents lets the label and the picture paint before ShowCode runs on the UI thread,
        ' which holds the form until it returns.
        ShowWaitGif(Me.PictureBox2, True)
        Application.DoEvents()
        Call ShowCode()
        Me.Label23.Visible = False
        ShowWaitGif(Me.PictureBox2, False)
    End Sub


    Private Sub ShowCode()
        Dim _dataSQL As String
        ' The requested code always matches, whatever its Flag. Quotes are doubled so that a quote
        ' in the code stays inside the SQL literal.
        Dim _sqlCode As String = " code ='" & Replace(icdCode, "'", "''") & "'"
        ' Adds each shorter prefix down to three characters, and these must have flag false. For
        ' "A0123" (length 5), i runs 1 to 2 and adds "A012" and "A01". A code of three characters
        ' or fewer adds no prefixes.
        For i As Integer = 1 To icdCode.Length - 3
            _sqlCode += " or (code ='" & Replace(Mid(icdCode, 1, icdCode.Length - i), "'", "''") & "' and flag= false)"
        Next

        Dim _DisplayText, _entryEnd As String
        Dim _dataTable As DataTable
        Dim _rowNum As Integer
        Dim _indent As String
        Dim _tabPos As Integer

        _DisplayText = ""
        _dataSQL = "select code,engdesc,chtdesc,Includes,Excludes1,Excludes2,Flag,"
        _dataSQL += "other1,other2,other3,other4,other5,other6,other7,other8,other9,"
        _dataSQL += "other10,other11,other12,other13,other14,other15,other16,CC_MCC"
        ' Sorting by code in descending order puts a longer code before its prefix, so "A0123"
        ' comes before "A012" and "A01". The requested code's entry is therefore listed first and
        ' its parents follow.
        _dataSQL += " from icd10_desc where " & _sqlCode & " order by Code Desc"

        ' Later compared with each row's code to decide which row supplies the CC/MCC label.
        Me.txtCode1.Text = icdCode
        _entryEnd = vbCrLf & vbCrLf
        _tabPos = 0
        _indent = "  "

        ' RichTextBox on .NET stores each CRLF as a single character, Mono's as two, so each
        ' entry starts where the box's own text ends.

        _dataTable = CM.GetData(_dataSQL, cntxt, Nothing)
        ' With no rows, everything below is skipped and txtDesc1 and the other boxes are left as
        ' they are.
        _rowNum = _dataTable.Rows.Count

        If _rowNum > 0 Then

            Dim hasText As Boolean
            ' Each row gets 17 slots: engdesc at offset 0 and other1 to other16 at offsets 1 to
            ' 16. Three rows give indices 0 to 50. Positions and lengths are kept in String arrays
            ' and converted back to numbers when passed to Select. Slots left at Nothing give no
            ' entry and no formatting.
            Dim _allData(_rowNum * 17 - 1), _allDataLen(_rowNum * 17 - 1), _allPos(_rowNum * 17 - 1), _allShowType(_rowNum * 17 - 1) As String

            For i As Integer = 0 To _rowNum - 1
                hasText = False '初始設定為False
                ' Row i fills slots i*17 through i*17+16.
                _allData(i * 17) = _dataTable.Rows(i)("engdesc").ToString.Trim
                If _allData(i * 17) <> "" Then hasText = True '如果第一個取到值即為main term

                '---------如果other1 to other16有值則接續輸入到陣列裡
                If _dataTable.Rows(i)("other1").ToString.Trim <> "" Then
                    _allData(i * 17 + 1) = _dataTable.Rows(i)("other1").ToString.Trim
                    hasText = True
                End If

                If _dataTable.Rows(i)("other2").ToString.Trim <> "" Then
                    _allData(i * 17 + 2) = _dataTable.Rows(i)("other2").ToString.Trim
                    hasText = True
                End If

                If _dataTable.Rows(i)("other3").ToString.Trim <> "" Then
                    _allData(i * 17 + 3) = _dataTable.Rows(i)("other3").ToString.Trim
                    hasText = True
                End If

                If _dataTable.Rows(i)("other4").ToString.Trim <> "" Then
                    _allData(i * 17 + 4) = _dataTable.Rows(i)("other4").ToString.Trim
                    hasText = True
                End If

                If _dataTable.Rows(i)("other5").ToString.Trim <> "" Then
                    _allData(i * 17 + 5) = _dataTable.Rows(i)("other5").ToString.Trim
                    hasText = True
                End If

                If _dataTable.Rows(i)("other6").ToString.Trim <> "" Then
                    _allData(i * 17 + 6) = _dataTable.Rows(i)("other6").ToString.Trim
                    hasText = True
                End If

                If _dataTable.Rows(i)("other7").ToString.Trim <> "" Then
                    _allData(i * 17 + 7) = _dataTable.Rows(i)("other7").ToString.Trim
                    hasText = True
                End If

                If _dataTable.Rows(i)("other8").ToString.Trim <> "" Then
                    _allData(i * 17 + 8) = _dataTable.Rows(i)("other8").ToString.Trim
                    hasText = True
                End If

                If _dataTable.Rows(i)("other9").ToString.Trim <> "" Then
                    _allData(i * 17 + 9) = _dataTable.Rows(i)("other9").ToString.Trim
                    hasText = True
                End If

                If _dataTable.Rows(i)("other10").ToString.Trim <> "" Then
                    _allData(i * 17 + 10) = _dataTable.Rows(i)("other10").ToString.Trim
                    hasText = True
                End If

                If _dataTable.Rows(i)("other11").ToString.Trim <> "" Then
                    _allData(i * 17 + 11) = _dataTable.Rows(i)("other11").ToString.Trim
                    hasText = True
                End If

                If _dataTable.Rows(i)("other12").ToString.Trim <> "" Then
                    _allData(i * 17 + 12) = _dataTable.Rows(i)("other12").ToString.Trim
                    hasText = True
                End If

                If _dataTable.Rows(i)("other13").ToString.Trim <> "" Then
                    _allData(i * 17 + 13) = _dataTable.Rows(i)("other13").ToString.Trim
                    hasText = True
                End If

                If _dataTable.Rows(i)("other14").ToString.Trim <> "" Then
                    _allData(i * 17 + 14) = _dataTable.Rows(i)("other14").ToString.Trim
                    hasText = True
                End If

                If _dataTable.Rows(i)("other14").ToString.Trim <> "" Then
                    _allData(i * 17 + 14) = _dataTable.Rows(i)("other14").ToString.Trim
                    hasText = True
                End If

                If _dataTable.Rows(i)("other15").ToString.Trim <> "" Then
                    _allData(i * 17 + 15) = _dataTable.Rows(i)("other15").ToString.Trim
                    hasText = True
                End If

                If _dataTable.Rows(i)("other16").ToString.Trim <> "" Then
                    _allData(i * 17 + 16) = _dataTable.Rows(i)("other16").ToString.Trim
                    hasText = True
                End If

                ' hasText is true when any description field is non-empty. If engdesc is blank
                ' but an other field has text, slot 0 still becomes "code : " and shows as a main
                ' term.
                If hasText Then

                    ' Slot 0 becomes "code : text", for example "A01 : Typhoid". A row with no
                    ' text at all leaves slot 0 empty and shows no main term.
                    _allData(i * 17) = _dataTable.Rows(i)("code").ToString.Trim & " : " & _allData(i * 17)

                    ' Only the row whose code equals the requested code sets Label4. CC shows in
                    ' black, MCC in blue, and any other value hides the label.
                    If Me.txtCode1.Text = _dataTable.Rows(i)("code").ToString.Trim Then

                        Me.Label4.Text = _dataTable.Rows(i)("CC_MCC").ToString
                        If _dataTable.Rows(i)("CC_MCC").ToString.Trim = "CC" Then
                            Me.Label4.Visible = True
                            Me.Label4.ForeColor = Color.Black
                        ElseIf _dataTable.Rows(i)("CC_MCC").ToString.Trim = "MCC" Then
                            Me.Label4.Visible = True
                            Me.Label4.ForeColor = Color.Blue
                        Else
                            Me.Label4.Visible = False
                        End If


                    End If


                End If

                ' These three boxes get one line per row whose field is non-empty, prefixed with
                ' that row's code. This happens whether or not the row had description text, and
                ' in the same longest-code-first order.
                If _dataTable.Rows(i)("Includes").ToString.Trim <> "" Then
                    Me.txtin1.Text = Me.txtin1.Text & _dataTable.Rows(i)("code").ToString.Trim & " : " & _dataTable.Rows(i)("Includes").ToString.Trim & vbCrLf
                End If

                If _dataTable.Rows(i)("Excludes1").ToString.Trim <> "" Then
                    Me.txtex11.Text = Me.txtex11.Text & _dataTable.Rows(i)("code").ToString.Trim & " : " & _dataTable.Rows(i)("Excludes1").ToString.Trim & vbCrLf
                End If

                If _dataTable.Rows(i)("Excludes2").ToString.Trim <> "" Then
                    Me.txtex21.Text = Me.txtex21.Text & _dataTable.Rows(i)("code").ToString.Trim & " : " & _dataTable.Rows(i)("Excludes2").ToString.Trim & vbCrLf
                End If
            Next

            Dim _entryText As String
            ' First pass builds the whole text and records each entry's start and length. Example:
            ' "A01 : Typhoid" (13 chars) at 0 puts the next entry where the box's text then ends
            ' (15 on .NET). Other entries are
            ' indented by two spaces, and a leading "|" is replaced by that indent.
            For j As Integer = 0 To UBound(_allData, 1)
                ' Offset 0 of each row is the main term (type "1"). The other offsets hold
                ' sub-entries.
                If j Mod 17 = 0 Then
                    If _allData(j) <> "" Then
                        _allPos(j) = _tabPos

                        _allShowType(j) = "1"
                        Me.txtDesc1.Text = Me.txtDesc1.Text & _allData(j) & _entryEnd
                        _allDataLen(j) = _allData(j).Length
                        _tabPos = Me.txtDesc1.TextLength
                    End If
                Else
                    If _allData(j) <> "" Then
                        ' A leading "|" marks an entry that is shown in blue italics (type "2").
                        ' "|Note" becomes "  Note", so its recorded length is 6. Other entries
                        ' keep all their text behind the indent and use type "3".
                        If Microsoft.VisualBasic.Left(_allData(j), 1) = "|" Then
                            _entryText = _indent & Microsoft.VisualBasic.Right(_allData(j), _allData(j).Length - 1)
                            _allPos(j) = _tabPos

                            _allShowType(j) = "2"
                            Me.txtDesc1.Text = Me.txtDesc1.Text & _entryText & _entryEnd
                            _allDataLen(j) = _entryText.Length
                            _tabPos = Me.txtDesc1.TextLength
                        Else
                            _entryText = _indent & _allData(j)
                            _allPos(j) = _tabPos

                            _allShowType(j) = "3"
                            Me.txtDesc1.Text = Me.txtDesc1.Text & _entryText & _entryEnd
                            _allDataLen(j) = _entryText.Length
                            _tabPos = Me.txtDesc1.TextLength
                        End If
                    End If
                End If
            Next

            ' Second pass. It selects each recorded span and sets its font and colour. Only
            ' formatting changes, so the positions recorded in the first pass stay valid.
            For k As Integer = UBound(_allShowType, 1) To 0 Step -1
                Select Case _allShowType(k)
                    Case "1" 'Main Term
                        Me.txtDesc1.Select(_allPos(k), _allDataLen(k))
                        Me.txtDesc1.SelectionFont = New Font("arial", 14, FontStyle.Bold)
                        Me.txtDesc1.SelectionColor = Color.Black
                    Case "2" 'if _allData(j), first word is "|" , 
                        Me.txtDesc1.Select(_allPos(k), _allDataLen(k))
                        Me.txtDesc1.SelectionFont = New Font("arial", 12, FontStyle.Italic)
                        Me.txtDesc1.SelectionColor = Color.Blue

                    Case "3" 'normal Text
                        Me.txtDesc1.Select(_allPos(k), _allDataLen(k))
                        Me.txtDesc1.SelectionFont = New Font("arial", 12, FontStyle.Regular)
                        Me.txtDesc1.SelectionColor = Color.Black

                    ' Empty slots have no type and are skipped.
                    Case Else

                End Select
            Next

            ' Clears the selection left by the last span so that no text shows as selected.
            Me.txtDesc1.DeselectAll()


        End If


    End Sub


    ''' <summary>
    ''' Showtype True shows the loading image and sizes the box to it. False only hides the box and
    ''' leaves the image assigned.
    ''' </summary>
    Private Sub ShowWaitGif(ByVal p As PictureBox, ByVal Showtype As Boolean)
        If Showtype Then
            p.Visible = True
            p.Image = My.Resources.Resource1.loadingpic
            ' Sizing to the image keeps the whole animation visible, whatever size the box had in
            ' the designer.
            p.Height = p.Image.Height
            p.Width = p.Image.Width
        Else
            p.Visible = False
        End If
    End Sub

End Class

''' <summary>
''' Reads a DXF text file chosen by the user and passes its LINE, AXE and ARC entities to the
''' drawing form given to the constructor. The active reader scans the file one line at a time and
''' copies the lines that follow each keyword into the stock buffer. Once a fixed number of lines
''' has been collected, a Traite routine converts chosen slots with Val into the shared XYCORDO
''' array and calls fd.enregistre_type to record the shape. Whether a line is collected depends only
''' on stock(0), so the buffer must be blanked between records. After the file ends, the drawing is
''' zoomed to its extents.
''' </summary>
Public Class import_dxf
    ''' <summary>
    ''' The constructor receives the drawing form as Object and converts it on assignment; every
    ''' parsed entity and the final zoom go through this form.
    ''' </summary>
    Private fd As FormDessin
    Public Sub New(ByVal fi As Object)
        MyBase.New()
        fd = fi
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call

    End Sub

#Region "Lecture fichier DXF"
    ''' <summary>
    ''' Holds the keyword in slot 0 and the lines that follow it in slots 1 to 20; every loop over
    ''' the buffer runs up to index 20.
    ''' </summary>
    Dim stock(20) As String
    Private Sub lecturefichierdxf(ByVal filepath As String)
        ProgressBar1.Value = 0
        Dim lec As String
        Dim i As Short
        Dim sep As String = vbNewLine
        Try
            Dim SR As New System.IO.StreamReader(filepath)
            ' At end of file ReadLine returns Nothing and Trim turns it into an empty string, so
            ' the last pass matches no keyword before the loop test stops.
            Do
                lec = SR.ReadLine()

                ' Collecting comes before the keyword test so that the keyword line is not stored
                ' as data; a keyword that arrives in the middle of a record restarts the buffer at
                ' i = 1.
                If stock(0) = "LINE" Then
                    stock(i) = Trim(lec)
                    i = i + 1
                    ' Once twelve lines follow the keyword (codes 8, 10, 20, 30, 11, 21 and their
                    ' values), the record is handled. Vide_Stock then blanks stock(0), which stops
                    ' collecting until the next keyword.
                    If i = 13 Then
                        TraiteLigne()
                        i = 0
                    End If
                End If
                If Trim(lec) = "LINE" Then Vide_Stock() : stock(0) = Trim(lec) : i = 1

                If stock(0) = "AXE" Then
                    stock(i) = Trim(lec)
                    i = i + 1
                    If i = 13 Then
                        TraiteAxe()
                        i = 0
                    End If
                End If
                If Trim(lec) = "AXE" Then Vide_Stock() : stock(0) = Trim(lec) : i = 1
                If stock(0) = "ARC" Then
                    stock(i) = Trim(lec)
                    i = i + 1
                    ' An ARC record takes nine lines after the keyword, and TraiteArc reads only
                    ' the odd slots 1, 3, 5, 7 and 9.
                    If i = 10 Then
                        TraiteArc()
                        i = 0
                    End If
                End If
                If Trim(lec) = "ARC" Then
                    Vide_Stock()
                    stock(0) = Trim(lec)
                    i = 1
                End If

            Loop Until lec Is Nothing
            SR.Close()
            fd.zoomEtendu()
        Catch ex As Exception
        End Try
        ' Any error while opening, reading or converting is swallowed, so this zoom still runs
        ' when the file could not be read; after a successful read the zoom runs a second time.
        fd.zoomEtendu()
    End Sub
    Private Sub TraiteLigne()
        ' Val reads the leading number of a line and returns 0 for text, so a record whose lines
        ' are shifted gives zeros instead of an error; for example Val("12.5") = 12.5 and
        ' Val("abc") = 0.
        XYCORDO(0, 1) = Val(stock(4))
        XYCORDO(0, 2) = Val(stock(6))
        XYCORDO(1, 1) = Val(stock(10))
        XYCORDO(1, 2) = Val(stock(12))
        ' The coordinates reach the form only through XYCORDO, because enregistre_type receives
        ' just three numbers.
        fd.enregistre_type(1, 0, 0)
        Vide_Stock()
    End Sub
    Private Sub TraiteAxe()
        XYCORDO(0, 1) = Val(stock(4))
        XYCORDO(0, 2) = Val(stock(6))
        XYCORDO(1, 1) = Val(stock(10))
        XYCORDO(1, 2) = Val(stock(12))
        fd.enregistre_type(1, 0, 0)
        Vide_Stock()
    End Sub
    Private Sub TraiteArc()
        XYCORDO(0, 1) = Val(stock(1))
        XYCORDO(0, 2) = Val(stock(3))
        XYCORDO(1, 1) = Val(stock(5))
        XYCORDO(1, 2) = Val(stock(7))
        XYCORDO(2, 1) = Val(stock(9))
        fd.enregistre_type(3, 1, 0)
        Print_Stock()
        Vide_Stock()
    End Sub
    Private Sub TraiteCercle()
        XYCORDO(0, 1) = Val(stock(1))
        XYCORDO(0, 2) = Val(stock(3))
        XYCORDO(1, 1) = Val(stock(5))
        XYCORDO(1, 2) = Val(stock(7))
        XYCORDO(2, 1) = Val(stock(9))
        fd.enregistre_type(3, 1, 0)
        Print_Stock()
        Vide_Stock()
    End Sub
    Private Sub Print_Stock()
        Dim i As Short
        Dim st As String = ""
        ' Builds one line for the chargement text box from all 21 slots, for example "0 : ARC / 1
        ' : ... / ".
        While i < 21
            st = st & i & " : " & stock(i) & " / "
            i = i + 1
        End While
        chargement.Text = chargement.Text + st + vbNewLine
    End Sub
    Private Function RemplaceStock(ByVal s As String) As String
        Dim i As Short
        Dim ls As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz"
        Dim flag As Boolean = True
        If i < ls.Length Then
            s = s.Replace(Mid(ls, i, 1), "")
            i = i + 1
        End If
        Return flag
    End Function
    ''' <summary>
    ''' Sets all 21 slots to empty strings; it runs after each handled record and whenever a new
    ''' keyword is read.
    ''' </summary>
    Private Sub Vide_Stock()
        Dim i As Short
        While i < 21
            stock(i) = ""
            i = i + 1
        End While
    End Sub

#End Region
    Private Sub lecturefichierdxfV1(ByVal filepath As String)
        ProgressBar1.Value = 0
        Dim j As Short
        Dim k As Short
        Dim xa, ya, x1a, y1a As Single
        Dim xc, yc, rc As Single
        Dim m As Short
        Dim lec As String, xl1, yl1, x2l1, y2l1, zl1 As Single
        Dim lig, arc, cer As Long
        Dim sep As String = vbNewLine
        Try
            Dim SR As New System.IO.StreamReader(filepath)
            Do
                lec = SR.ReadLine()
                If Trim(lec) = "LINE" Then
                    k = 1
                End If
                ' The value test comes before the code test, so the same line cannot move k from 1
                ' to 2 and also be read as the value. For example, the lines LINE, 10, 5.12345 set
                ' k to 1, then 2, then store xl1 = 5.123 and set k to 3.
                If k = 2 Then xl1 = Math.Round(Val(lec), 3) : k = 3
                If Trim(lec) = "10" And k = 1 Then k = 2
                If k = 4 Then yl1 = Math.Round(Val(lec), 3) : k = 5
                If Trim(lec) = "20" And k = 3 Then k = 4
                If k = 6 Then x2l1 = Math.Round(Val(lec), 3) : k = 7
                If Trim(lec) = "11" And k = 5 Then k = 6
                ' A LINE is recorded only after codes 10, 20, 11 and 21 appear in that order; k
                ' then returns to 0 to wait for the next keyword.
                If k = 8 Then y2l1 = Math.Round(Val(lec), 3) : XYCORDO(0, 1) = xl1 : XYCORDO(0, 2) = yl1 : XYCORDO(1, 1) = x2l1 : XYCORDO(1, 2) = y2l1 : fd.enregistre_type(1, 0, 0) : lig = lig + 1 : k = 0
                If Trim(lec) = "21" And k = 7 Then k = 8

                If Trim(lec) = "CIRCLE" Then
                    m = 1
                End If
                If m = 2 Then xc = Math.Round(Val(lec), 3) : m = 3
                If Trim(lec) = "10" And m = 1 Then m = 2
                If m = 4 Then yc = Math.Round(Val(lec), 3) : m = 5
                If Trim(lec) = "20" And m = 3 Then m = 4
                ' A circle takes its centre from codes 10 and 20 and its radius from code 40,
                ' rounded to three decimals.
                If m = 6 Then rc = Math.Round(Val(lec), 3) : XYCORDO(0, 1) = xc : XYCORDO(0, 2) = yc : XYCORDO(1, 1) = rc : fd.enregistre_type(2, 1, 0) : cer = cer + 1 : m = 0
                If Trim(lec) = "40" And m = 5 Then m = 6

                If Trim(lec) = "ARC" Then j = 1
                If j = 2 Then x1a = Math.Round(Val(lec), 3) : j = 3
                If Trim(lec) = "10" And j = 1 Then j = 2
                If j = 4 Then y1a = Math.Round(Val(lec), 3) : j = 5
                If Trim(lec) = "20" And j = 3 Then j = 4
                If j = 6 Then xa = Math.Round(Val(lec), 3) : j = 7
                If Trim(lec) = "40" And j = 5 Then j = 6
                If j = 8 Then ya = Math.Round(Val(lec), 3) : j = 9
                If Trim(lec) = "50" And j = 7 Then j = 8
                ' The arc values come from codes 10, 20, 40, 50 and 51, in that order.
                If j = 10 Then zl1 = Math.Round(Val(lec), 3) : XYCORDO(0, 1) = x1a : XYCORDO(0, 2) = y1a : XYCORDO(1, 1) = xa : XYCORDO(1, 2) = ya : XYCORDO(2, 1) = zl1 : fd.enregistre_type(3, 1, 0) : arc = arc + 1 : j = 0
                If Trim(lec) = "51" And j = 9 Then j = 10

                ' The bar moves forward once for each line read and returns to 1 after 5000, and
                ' the form is redrawn on every line.
                If ProgressBar1.Value < 5000 Then
                    ProgressBar1.Value = ProgressBar1.Value + 1
                    Me.Refresh()
                Else
                    ProgressBar1.Value = 1
                End If
            Loop Until lec Is Nothing
            SR.Close()
            fd.zoomEtendu()
            Me.Close()
        Catch ex As Exception
        End Try
        fd.zoomEtendu()
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' If the user cancels the dialog, the method returns without reading any file.
        If Openimage.ShowDialog() <> DialogResult.OK Then Exit Sub
        lecturefichierdxf(Openimage.FileName)
    End Sub

End Class

Option Explicit On 

Imports System.Windows.Forms
Imports System.Drawing
Imports System.IO

''' <summary>
''' Every procedure here works on the control passed in, and several move its selection while they
''' run.
''' </summary>
Public Module GenRichTextBox
'===============================================================================
' GenRichTextBox.vb - RichTextBox procedures

Public Sub FindDialog(ByVal RtfBox As RichTextBox)
 Dim FndStr As String
 Dim PosChr As Integer
  '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  ' FindDialog          Find string in RichTextBox
  '
  '-> RtfBox =          RichTextBox to search
  '++------------------------------------------------------------------------++
  FndStr = InputBox("Enter string:", "Find String")
  ' InputBox returns an empty string when cancelled, and the search runs only when IsValid accepts
  ' the entry. InStr is 1-based, so the search starts just after the current selection and PosChr -
  ' 1 converts back. CompareMethod.Text ignores case, and matches before the caret are not found.
  If ((GenStrings.IsValid(FndStr) = True)) Then
    ' Set starting position for search
    PosChr = InStr(RtfBox.SelectionStart + RtfBox.SelectionLength + 1, RtfBox.Text, FndStr, CompareMethod.Text)
    ' Did we find a matching string
    If (PosChr > 0) Then
      ' highlight string
      RtfBox.Select((PosChr - 1), FndStr.Length)
      ' scroll to selection
      RtfBox.ScrollToCaret()
    Else
      ' When nothing matches, the selection is left as it was.
      MsgBox("String: '" & FndStr & "' not found.", MsgBoxStyle.Information, "Find String")
    End If
  End If
End Sub

''' <summary>
''' Builds HTML by selecting each character in turn and emitting tags only where an attribute
''' differs from the previous character. The control's selection is moved during the walk.
''' </summary>
Public Function GetHtml(ByVal RtfBox As RichTextBox) As String
 Dim BoldIs As Boolean, BackCol As String, ForeCol As String
 Dim ItalIs As Boolean, FontNam As String, FontStr As String
 Dim PntSiz As Single, ResTxt As String, SavBeg As Integer
 Dim SavLen As Integer
  '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  ' GetHTML             Returns Html text of RichTextBox
  '
  '-> RtfBox =          RichTextBox to convert to Html
  '<-                   Html Text
  '++------------------------------------------------------------------------++
  GetHtml = ""
  ' Empty text returns an empty string. The loop needs at least one character because of
  ' Substring(0, 1).
  If (GenStrings.IsValid(RtfBox.Text) = True) Then
    RtfBox.Enabled = False
    ' Save selection
    SavBeg = RtfBox.SelectionStart
    SavLen = RtfBox.SelectionLength
    ResTxt = "<html>"
    RtfBox.Select(0, 1)
    ' Get font details
    BoldIs = RtfBox.SelectionFont.Bold
    ItalIs = RtfBox.SelectionFont.Italic
    FontNam = RtfBox.SelectionFont.FontFamily.Name
    PntSiz = RtfBox.SelectionFont.Size
    ForeCol = ToHtmlRGB(RtfBox.SelectionColor)
    BackCol = ToHtmlRGB(RtfBox.SelectionBackColor)
    ' Placeholders are {0} face, {1} point size, {2} fore color and {3} back color, both colors
    ' coming from ToHtmlRGB. A changed font or color appends another tag built from this template.
    FontStr = "<font face='{0}' point-size='{1}pt' color='{2}' style='background-color:{3}'>"
    ResTxt &= String.Format(FontStr, FontNam, PntSiz, ForeCol, BackCol)
    ResTxt &= IIf((BoldIs = True), "<b>", "")
    ResTxt &= IIf((ItalIs = True), "<i>", "")
    ' get first character
    ResTxt &= RtfBox.Text.Substring(0, 1).Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;")
    ' select next character in the rtf document
    RtfBox.Select(0, 1)
    ' go through each character checking the different attributes
    For Ctr As Integer = 2 To RtfBox.Text.Length
      ' select next character in the rtf document
      RtfBox.Select(Ctr - 1, 1)
      ' if the font changed, add a font attribute
      If ((RtfBox.SelectionFont.FontFamily.Name <> FontNam) _
      Or (RtfBox.SelectionFont.Size <> PntSiz) _
      Or (ToHtmlRGB(RtfBox.SelectionColor) <> ForeCol) _
      Or (ToHtmlRGB(RtfBox.SelectionBackColor) <> BackCol)) Then
        ResTxt &= String.Format(FontStr, RtfBox.SelectionFont.FontFamily.Name, RtfBox.SelectionFont.Size, ToHtmlRGB(RtfBox.SelectionColor), ToHtmlRGB(RtfBox.SelectionBackColor))
      End If
      ' if the bold style changed, add/remove the bold tag
      If (RtfBox.SelectionFont.Bold <> BoldIs) Then
        ' <b> opens when bold starts and </b> closes when it stops, compared with the previous
        ' character only.
        ResTxt &= IIf(RtfBox.SelectionFont.Bold, "<b>", "</b>")
      End If
      ' if the italic style changed, add/remove the italic tag
      If (RtfBox.SelectionFont.Italic <> ItalIs) Then
        ResTxt &= IIf(RtfBox.SelectionFont.Italic, "<i>", "</i>")
      End If
      ' get the selected character (or html-equivalent)
      Dim TmpChr As String = RtfBox.SelectedText
      ' Select Case takes the first matching branch, so Lf yields <br> and only Cr reaches the <p>
      ' branch. &, < and > are written as entities so they are not read as markup.
      Select Case TmpChr
        Case ControlChars.Lf : TmpChr = "<br>"
        Case ControlChars.Cr, ControlChars.Lf : TmpChr = "<p>"
        Case "&" : TmpChr = "&amp;"
        Case "<" : TmpChr = "&lt;"
        Case ">" : TmpChr = "&gt;"
        Case "ø" : TmpChr = "°"
      End Select
      ResTxt &= TmpChr
      ' reset the current text spec's
      BoldIs = RtfBox.SelectionFont.Bold
      ItalIs = RtfBox.SelectionFont.Italic
      FontNam = RtfBox.SelectionFont.FontFamily.Name
      PntSiz = RtfBox.SelectionFont.Size
      ForeCol = ToHtmlRGB(RtfBox.SelectionColor)
      BackCol = ToHtmlRGB(RtfBox.SelectionBackColor)
    Next Ctr
    ' restore previous selection
    RtfBox.Select(SavBeg, SavLen)
    ' close any open tags
    ResTxt &= IIf((BoldIs = True), "</b>", "")
    ResTxt &= IIf((ItalIs = True), "</i>", "")
    ResTxt &= "</font></html>"
    RtfBox.Enabled = True
    RtfBox.Select(SavBeg, SavLen)
    GetHtml = ResTxt
  End If
End Function

Public Sub LoadFile(ByRef RtfBox As RichTextBox, ByVal FilNam As String, ByVal SetCol As Boolean)
  '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  ' LoadFile            Loads RTF file into RichTextBox
  '
  '-> RtfBox =          RichTextBox to load file into
  '-> FilNam =          Name of file to load
  '-> SetCol =          True: Set fore and back colors
  '++------------------------------------------------------------------------++
  RtfBox.SuspendLayout()
  ' LoadFile with only a path reads the file as RTF.
  RtfBox.LoadFile(FilNam)
  If (SetCol = True) Then
    ' Set text forecolor to default forecolor
    RtfBox.SelectionStart = 0
    ' MaxLength is used as a length that runs past the end of the text, so the selection covers
    ' the whole text.
    RtfBox.SelectionLength = RtfBox.MaxLength
    ' Replaces the colors stored in the file with the control's own back and fore colors.
    RtfBox.SelectionBackColor = RtfBox.BackColor
    RtfBox.SelectionColor = RtfBox.ForeColor
  End If
  RtfBox.ResumeLayout()
End Sub

Public Sub SendToBrowser(ByVal RtfBox As RichTextBox)
 Dim TmpFil As String
  '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  ' SendToBrowser       Sends RichTextBox to Browser
  '
  '-> RtfBox =          RichTextBox to send to browser
  '++------------------------------------------------------------------------++
  If (GenStrings.IsValid(RtfBox.Text) = True) Then
    ' The same file name is used on every call, so each send overwrites the previous temp file.
    TmpFil = System.IO.Path.GetTempPath & "tempfile.htm"
    System.IO.File.WriteAllText(TmpFil, GetHtml(RtfBox))
    FileLaunch(TmpFil)
  End If
End Sub

Public Sub SendToWord(ByVal RtfBox As RichTextBox)
 ' WRDOBJ is an Object, so the Word calls below are late-bound and resolved only at run time.
 Dim WRDOBJ As Object = Nothing, WRDNAM As String
  '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  ' SendToWord          Sends RichTextBox to Word
  '
  '-> RtfBox =          RichTextBox to send to Word
  '++------------------------------------------------------------------------++
  If (GenStrings.IsValid(RtfBox.Text) = True) Then
    WRDNAM = "Word.Application"
    ' If connecting to a running Word fails, the Catch starts a new instance, makes it visible and
    ' adds a blank document. With an instance already running, the paste goes into its current
    ' selection.
    Try
      ' Attempt to connect to an already rynning instance of Word
      WRDOBJ = GetActiveObject(WRDNAM)
    Catch ex As Exception
      ' No running Word Process-Create a new instance of Word and add a document
      WRDOBJ = CreateNewObject(WRDNAM)
      WRDOBJ.Application.Visible = True
      WRDOBJ.Documents.Add()
    End Try
    DoEvents()
    If (WRDOBJ IsNot Nothing) Then
      ' The content travels through the clipboard, which replaces whatever the clipboard held
      ' before.
      RtfBox.SelectAll()
      RtfBox.Copy()
      ' Direction 1 collapses to the start, so the paste is inserted rather than replacing
      ' selected text in Word.
      WRDOBJ.Selection.Collapse(Direction:=1)
      WRDOBJ.Selection.Paste()
      ' if we are abckforecolors
      Dim ForeCol As Color
      ForeCol = RtfBox.BackColor
      ' The Word clean-up runs only when BackColor differs from SystemColors.Window and ForeColor
      ' differs from SystemColors.WindowText.
      If (ForeCol.Equals(SystemColors.Window) = False) Then
        If (RtfBox.ForeColor.Equals(SystemColors.WindowText) = False) Then
          ' Change Word default highlight to none
          WRDOBJ.Selection.WholeStory()
          ' 0 means no highlight.
          WRDOBJ.Options.DefaultHighlightColorIndex = 0
          ' set selection color to black
          WRDOBJ.Selection.Range.HighlightColorIndex = 0
          WRDOBJ.Selection.Font.Color = &HFF000000
        End If
      End If
    End If
  End If
End Sub

''' <summary>
''' Does nothing unless EndPos is greater than BegPos. Only the previous selection start is
''' restored, not its length.
''' </summary>
Public Sub SetBackColor(ByRef RtfBox As RichTextBox, ByVal BegPos As Integer, ByVal EndPos As Integer, ByVal UseCol As Color)
 Dim SavBeg As Integer
  '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  ' SetBackColor        Set section backcolor in RichTextBox
  '
  '-> RtfBox =          RichTextBox to add text to
  '-> BegPos =          First string position
  '-> EndPos =          Last string position
  '-> UseCol =          Backcolor to use
  '++------------------------------------------------------------------------++
  ' Check if ending position larger than starting position
  If (EndPos > BegPos) Then
    ' save current selection starting position
    SavBeg = RtfBox.SelectionStart
    RtfBox.SelectionStart = BegPos
    ' For example, BegPos 2 and EndPos 6 give length 3, coloring the characters at indexes 2 to 4.
    RtfBox.SelectionLength = EndPos - BegPos - 1
    RtfBox.SelectionBackColor = UseCol
    ' restore selection
    RtfBox.SelectionStart = SavBeg
  End If
End Sub

''' <summary>
''' Assigning Text puts the string in as plain text, and Clear removes the earlier content first.
''' </summary>
Public Sub SetContents(ByRef RtfBox As RichTextBox, ByVal TxtStr As String, Optional ByVal SetFnt As Boolean = False)
  '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  ' SetContents         Set text of RichTextBox
  '
  '-> RtfBox =          RichTextBox to add text to
  '-> TxtStr =          String to add
  '-> SetFnt =          True to set default font (no styles)
  '++------------------------------------------------------------------------++
  RtfBox.SuspendLayout()
  ' Paste clipboard's Contents
  RtfBox.Clear()
  ' Keeps the current font name and size and drops bold, italic and other styles.
  If (SetFnt = True) Then RtfBox.Font = New Font(RtfBox.Font.Name, RtfBox.Font.Size, FontStyle.Regular)
  RtfBox.Text = TxtStr
  RtfBox.ResumeLayout()
End Sub

''' <summary>
''' Uses the same range rule as SetBackColor: EndPos must exceed BegPos, and the length is EndPos -
''' BegPos - 1.
''' </summary>
Public Sub SetForeColor(ByRef RtfBox As RichTextBox, ByVal BegPos As Integer, ByVal EndPos As Integer, ByVal UseCol As Color)
 Dim SavBeg As Integer
  '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  ' SetForeColor        Set section forecolor in RichTextBox
  '
  '-> RtfBox =          RichTextBox to add text to
  '-> BegPos =          First string position
  '-> EndPos =          Last string position
  '-> UseCol =          Forecolor to use
  '++------------------------------------------------------------------------++
  ' Check if ending position larger than starting position
  If (EndPos > BegPos) Then
    ' save current selection starting position
    SavBeg = RtfBox.SelectionStart
    RtfBox.SelectionStart = BegPos
    RtfBox.SelectionLength = EndPos - BegPos - 1
    RtfBox.SelectionColor = UseCol
    ' restore selection
    RtfBox.SelectionStart = SavBeg
  End If
End Sub

''' <summary>
''' HtmTxt must not be Nothing, since Contains is called on it.
''' </summary>
Public Function SetHtml(ByRef RtfBox As RichTextBox, ByVal HtmTxt As String) As Boolean
 Dim EndChr As Integer, SetVal As Boolean
 Dim TmpLst As List(Of String), TmpStr As String, TmpFmt As String
 Dim SavNew As List(Of Integer), EndPos As Integer, NewLen As Integer
 Dim BegPos As Integer, TagPos As Integer, SetTyp As List(Of String)
 Dim SetStr As String, PrcFmt As String, Ctr1 As Integer, ItlPos As Integer
  '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  ' SetHtml            Convert Html string to RTB string
  '
  '-> RtfBox =          richtext to set
  '-> HtmTxt =          htm to load
  '<-                   True if success
  '++------------------------------------------------------------------------++
  SetHtml = False
  ' Without both "<" and ">", the whole string is loaded as plain text.
  If ((HtmTxt.Contains("<")) AndAlso (HtmTxt.Contains(">"))) Then
    ' Temporary control string(s)
    TmpLst = New List(Of String)
    ' find first control character<
    BegPos = HtmTxt.IndexOf("<", 0)
    ' check if beginning character is not beginning string
    If (BegPos > 0) Then
      ' save this non-control string
      TmpLst.Add(HtmTxt.Substring(0, BegPos))
    End If
    ' The loop splits the input into alternating text and tag pieces. For example, "a<b>x</b>"
    ' gives "a", "<b>", "x", "</b>". Adjacent tags leave an empty text piece between them.
    SetVal = False
    ' Lets split up the given htm text
    Do
      ' get ending control character
      EndChr = HtmTxt.IndexOf(">", BegPos)
      If (EndChr > -1) Then
        ' Temporary control string
        TmpLst.Add(HtmTxt.Substring(BegPos, EndChr - BegPos + 1))
      Else
        ' Unclosed tag, keep the rest as a string
        TmpLst.Add(HtmTxt.Substring(BegPos))
        Exit Do
      End If
      BegPos = EndChr
      EndChr = HtmTxt.IndexOf("<", BegPos)
      If (EndChr > -1) Then
        ' Temporary control string
        TmpLst.Add(HtmTxt.Substring(BegPos + 1, EndChr - BegPos - 1))
        BegPos = EndChr
      Else
        ' Save this non-control string
        TmpStr = HtmTxt.Substring(BegPos + 1)
        ' Trailing text after the last tag is kept only if IsValid accepts it once trimmed.
        If (GenStrings.IsValid(TmpStr.Trim) = True) Then TmpLst.Add(TmpStr)
        SetVal = True
      End If
      ' Have we reached the end of the string?
    Loop Until (SetVal = True)
    If (TmpLst.Count > 0) Then
      ' Now we'll remove the html tags
      TmpStr = ""     ' Processed string, no tags
      SavNew = New List(Of Integer)
      SetTyp = New List(Of String)    ' list of special tagnames
      For Each SetStr In TmpLst
        ' A <br> or <BR> piece becomes CR, no longer starts with "<", and is appended as text.
        ' Other casings are dropped.
        SetStr = SetStr.Replace("<br>", ControlChars.Cr)
        SetStr = SetStr.Replace("<BR>", ControlChars.Cr)
        If (SetStr.StartsWith("<") AndAlso SetStr.EndsWith(">")) Then
          TmpFmt = SetStr.ToUpper
          Select Case TmpFmt
            Case "<P>", "</P>"
              NewLen = TmpStr.Length
              If (NewLen > 0) Then
                ' Paragraph offsets are stored once each, and offset 0 is skipped, so a leading
                ' <p> adds no break.
                If (SavNew.Contains(NewLen) = False) Then
                  SavNew.Add(NewLen)
                End If
              End If
            Case "<B>"
              TagPos = TmpStr.Length
            Case "</B>"
              EndPos = TmpStr.Length - TagPos
              ' Each entry is "Style,start,length". For example, "a<b>xy</b>" gives "Bold,1,2".
              SetTyp.Add("Bold," & TagPos.ToString & "," & EndPos.ToString)
            Case "<I>"
              ItlPos = TmpStr.Length
            Case "</I>"
              EndPos = TmpStr.Length - ItlPos
              SetTyp.Add("Italic," & ItlPos.ToString & "," & EndPos.ToString)
          End Select
        Else
          ' this is a string, add it with its entities (&nbsp;, &amp;...) decoded
          TmpStr &= System.Net.WebUtility.HtmlDecode(SetStr)
        End If
      Next
      ' Add html string to RTB control's Text
      SetContents(RtfBox, TmpStr, True)
      RtfBox.SuspendLayout()
      ' Styles go in before the paragraph breaks, because the saved offsets count only the text
      ' without those breaks.
      For Each PrcFmt In SetTyp
        ' get parameters
        Dim ParLst As New List(Of String)(PrcFmt.Split(","))
        RtfBox.SelectionStart = GenStrings.ToInteger(ParLst(1))
        RtfBox.SelectionLength = GenStrings.ToInteger(ParLst(2))
        Select Case ParLst(0)
          ' Each range gets the control font with one style, replacing rather than adding to any
          ' style already set on overlapping text.
          Case "Bold" : RtfBox.SelectionFont = New Font(RtfBox.Font, FontStyle.Bold)
          Case "Italic" : RtfBox.SelectionFont = New Font(RtfBox.Font, FontStyle.Italic)
        End Select
      Next
      ' Add paragraphs
      For Ctr1 = (SavNew.Count - 1) To 0 Step -1
        ' replace <br> with new line in stored string
        RtfBox.SelectionStart = SavNew(Ctr1)
        RtfBox.SelectionLength = 0
        RtfBox.SelectedText = vbNewLine & vbNewLine
      Next
      RtfBox.ResumeLayout()
      SetHtml = True
    End If
  Else
    ' Add plain string to RTB control's Text
    SetContents(RtfBox, HtmTxt, True)
    SetHtml = True
  End If
End Function

''' <summary>
''' Runs the same tag handling as SetHtml on a new RichTextBox that is never shown, and returns its
''' Rtf.
''' </summary>
Public Function Htm2Rtf(ByVal HtmTxt As String, Optional ByVal FntNam As String = "Times New Roman", Optional ByVal FntSiz As Single = 11.0) As String
 Dim ResTxt As String, MinPrz As Integer, EndPrz As Integer, PrcStr As String
 Dim Ctr As Integer, EndChr As Integer, TmpStr As String
 Dim Done As Boolean, TmpCol As Collection, PrcTyp As String, SetCnt As Integer
 Dim TxtBox As RichTextBox, SetLst() As String, SaveNew As Collection, FmtCol As Collection
 Dim FntBld As Font, FntItl As Font, ChrCnt As Integer, ItlPrz As Integer
  '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  ' Htm2Rtf            Convert Html string to Rtf string
  '
  '-> HtmTxt =          String to change
  '-> FntNam =          Name of font to use
  '-> FntSiz =          Font size to use
  '<-                   Rtf String
  '++------------------------------------------------------------------------++
  Htm2Rtf = ""
  PrcStr = ""
  TmpStr = ""
  ChrCnt = 0
  EndChr = 0
  EndPrz = -1
  Done = False
  TmpCol = New Collection()
  Do
    ' get first control character
    ChrCnt = HtmTxt.IndexOf("<", EndChr)
    If (ChrCnt > -1) Then
      ' get next control character
      EndChr = HtmTxt.IndexOf(">", ChrCnt)
      If (EndChr = -1) Then
        ' Unclosed tag, save the rest as a string
        TmpCol.Add(HtmTxt.Substring(EndPrz + 1))
        Exit Do
      End If
      PrcStr = HtmTxt.Substring(ChrCnt, EndChr - ChrCnt + 1)
    Else
      Done = True
      ' Save the string after the last control string
      TmpCol.Add(HtmTxt.Substring(EndPrz + 1))
      Exit Do
    End If
    ' Check if next control character does not come immediately after last control character
    If ((EndPrz + PrcStr.Length) < EndChr) Then
      ' Get string between the 2 control characters
      TmpStr = HtmTxt.Substring(EndPrz + 1, ChrCnt - EndPrz - 1)
      ' Save string in collection
      TmpCol.Add(TmpStr)
    End If
    ' save control string
    TmpCol.Add(PrcStr)
    ' reset offset
    EndPrz = EndChr
  Loop Until (Done = True)
  ' Check if there are any control string(s) to process
  If (TmpCol.Count > 0) Then
    ' Now we'll remove the html tags
    ResTxt = ""     ' Processed string, no tags
    FmtCol = New Collection()   ' list of special tagnames
    SaveNew = New Collection()   ' paragraph positions
    For Each TmpStr In TmpCol
      TmpStr = TmpStr.Replace("<br>", vbCr)
      TmpStr = TmpStr.Replace("<BR>", vbCr)
      If (TmpStr.StartsWith("<") AndAlso TmpStr.EndsWith(">")) Then
        PrcTyp = TmpStr.ToUpper
        Select Case PrcTyp
          Case "<P>", "</P>"
            SetCnt = ResTxt.Length
            If (SetCnt > 0) Then
              ' Collection keys are strings, so the offset is stored under its text and Contains
              ' rejects repeats. The loop below reads the items back by 1-based position.
              If (SaveNew.Contains(SetCnt) = False) Then SaveNew.Add(SetCnt, SetCnt)
            End If
          Case "<B>"
            MinPrz = ResTxt.Length
          Case "</B>"
            EndPrz = ResTxt.Length - MinPrz
            FmtCol.Add("Bold," & MinPrz.ToString & "," & EndPrz.ToString)
          Case "<I>"
            ItlPrz = ResTxt.Length
          Case "</I>"
            EndPrz = ResTxt.Length - ItlPrz
            FmtCol.Add("Italic," & ItlPrz.ToString & "," & EndPrz.ToString)
        End Select
      Else
        ' Save actual string
        ResTxt &= TmpStr
      End If
    Next
    ' we now have removed the formating commands
    ' initialize notepad
    TxtBox = New RichTextBox()          ' create a new rtb
    ' All text takes this font, and the bold and italic fonts below are derived from it.
    TxtBox.Font = New Font(FntNam, FntSiz, FontStyle.Regular)
    TxtBox.SuspendLayout()
    ' set text
    TxtBox.Text = ResTxt
    For Each SetStr As String In FmtCol
      ' split elements
      SetLst = SetStr.Split(",")
      TxtBox.SelectionStart = CInt(SetLst(1))
      TxtBox.SelectionLength = CInt(SetLst(2))
      TmpStr = ResTxt.Substring(TxtBox.SelectionStart, TxtBox.SelectionLength)
      Select Case SetLst(0)
        Case "Bold"
          ' set selected mmstring to bold
          FntBld = New Font(TxtBox.Font, FontStyle.Bold)
          TxtBox.SelectionFont = FntBld
        Case "Italic"
          ' set selected mmstring to italic
          FntItl = New Font(TxtBox.Font, FontStyle.Italic)
          TxtBox.SelectionFont = FntItl
      End Select
    Next
    ' Add paragraphs
    For Ctr = SaveNew.Count To 1 Step -1
      ' replace <br> with new line in stored string
      TxtBox.SelectionStart = SaveNew(Ctr)
      TxtBox.SelectionLength = 0
      TxtBox.SelectedText = vbNewLine & vbNewLine
    Next
    ' Update notepad
    TxtBox.ResumeLayout()
    ' Save Rtf string
    Htm2Rtf = TxtBox.Rtf()
    TxtBox.Dispose()
  End If
End Function

Public Function HtmlFontSize(ByVal FntSiz As Integer) As Integer
'++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
' HtmlFontSize        Return Html font sizes
'
'-> FntSiz =          Current font size
'<-                   html font sizes:
'                       1                       Smaller than 7.5 pt.
'                       2                       7.5 - 8.5 pt.
'                       3                       10 - 11.5 pt.
'                       4                       12 - 14 pt.
'                       5                       14 - 18 pt.
'                       6                       18 - 24 pt.
'                       7                       Bigger than 24 pt.
'++------------------------------------------------------------------------++
 Dim ResCod As Integer
  ' Maps point sizes to HTML sizes: 0-9 to 1, 10-11 to 2, 12-13 to 3, 14-17 to 4, 18-23 to 5,
  ' 24-35 to 6, 36-144 to 7. For example, 11 gives 2. Sizes outside 0-144 return 0.
  Select Case FntSiz
    Case 0 To 9 : ResCod = 1
    Case 10 To 11 : ResCod = 2
    Case 12 To 13 : ResCod = 3
    Case 14 To 17 : ResCod = 4
    Case 18 To 23 : ResCod = 5
    Case 24 To 35 : ResCod = 6
    Case 36 To 144 : ResCod = 7
  End Select
  HtmlFontSize = ResCod
End Function

Public Function Rtf2Htm(ByVal RtfTxt As String) As String
  '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  ' Rtf2Htm            Convert Rtf string to Html string
  '
  '-> RtfTxt =          String to change
  '<-                   Html String
  '++------------------------------------------------------------------------++
 Dim RtbPrg As RichTextBox, ResVal As String, BoldIs As Boolean, ItalIs As Boolean, FntNam As String, Ctr As Integer, FntSiz As Short
  ' Variable to hold our converted data.
  ResVal = ""
  If (RtfTxt.Length > 0) Then
    ' This will turn into our RichtextBox control.
    RtbPrg = New RichTextBox
    ' Load the rftTxt string into the RichtexBox control.
    RtbPrg.Rtf = RtfTxt
    ' RTF that yields no text returns an empty string.
    If (RtbPrg.Text.Length > 0) Then
      RtbPrg.Select(0, 1)
      ResVal = "<html>"
      BoldIs = RtbPrg.SelectionFont.Bold
      ItalIs = RtbPrg.SelectionFont.Italic
      FntNam = RtbPrg.SelectionFont.FontFamily.Name
      ' Short holds the rounded size, with ties going to even: 10.5 becomes 10 and 11.5 becomes
      ' 12.
      FntSiz = RtbPrg.SelectionFont.Size
      ResVal &= "<font face=""" & FntNam & """ size=""" & HtmlFontSize(FntSiz) & """>"
      If (BoldIs = True) Then ResVal &= "<b>"
      If (ItalIs = True) Then ResVal &= "<i>"
      ResVal &= RtbPrg.Text.Substring(0, 1)
      For Ctr = 2 To RtbPrg.Text.Length
        RtbPrg.Select(Ctr - 1, 1)
        ' A line feed adds <br> before it, and the line feed itself is still appended below.
        If (RtbPrg.Text.Substring(Ctr - 1, 1) = Convert.ToChar(Keys.LineFeed)) Then
          ResVal &= "<br>"
        End If
        If (RtbPrg.SelectionFont.FontFamily.Name <> FntNam Or RtbPrg.SelectionFont.Size <> FntSiz) Then
          ' Closes the previous font tag before opening the next, so only one font tag is open at
          ' a time.
          ResVal &= "</font><font face=""" & RtbPrg.SelectionFont.FontFamily.Name & """ size=""" & _
            HtmlFontSize(CShort(RtbPrg.SelectionFont.Size)) & """>"
        End If
        If (RtbPrg.SelectionFont.Bold <> BoldIs) Then
          If (RtbPrg.SelectionFont.Bold = False) Then
            ResVal &= "</b>"
          Else
            ResVal &= "<b>"
          End If
        End If
        If (RtbPrg.SelectionFont.Italic <> ItalIs) Then
          If (RtbPrg.SelectionFont.Italic = False) Then
            ResVal &= "</i>"
          Else
            ResVal &= "<i>"
          End If
        End If
        ResVal &= Mid(RtbPrg.Text, Ctr, 1)
        BoldIs = RtbPrg.SelectionFont.Bold
        ItalIs = RtbPrg.SelectionFont.Italic
        FntNam = RtbPrg.SelectionFont.FontFamily.Name
        FntSiz = RtbPrg.SelectionFont.Size
      Next
      If (BoldIs = True) Then ResVal &= "</b>"
      If (ItalIs = True) Then ResVal &= "</i>"
      ResVal &= "</font></html>"
    End If
    RtbPrg.Dispose()
  End If
  Rtf2Htm = ResVal
End Function

Public Function StripHtml(ByVal PrcStr As String) As String
 Dim StripStr As System.Text.RegularExpressions.Regex, ResTxt As String
  '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  ' StripHTML          Remove Html tags
  '
  '-> PrcStr =          String to remove html tags from
  '++------------------------------------------------------------------------++
  ' The regex that allows us to strip HTML tags
  StripStr = New System.Text.RegularExpressions.Regex("<(.|\n)+?>")
  ResTxt = StripStr.Replace(PrcStr, "")
  StripHtml = ResTxt
End Function

''' <summary>
''' The default &amp;H3FFF sets bits 0 to 13, applying every option. Each nonzero And result counts
''' as True.
''' </summary>
Public Function StripMtext(ByVal PrcStr As String, Optional ByVal PrcOpt As Integer = &H3FFF) As String
 Dim ResTxt As String, TmpStr As String, TmpTxt As String
  ' PrcStr must not be Nothing, since Clone is called on it.
  ResTxt = CStr(PrcStr.Clone)
  '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  ' StripMtext         Remove mext spec.'s
  '
  '-> PrcStr =          String to remove mtext controls from
  '-> PrcOpt =          Options to remove, set bit to remove:
  '                       Bit00    0001 Remove stacked texts
  '                       Bit01    0002 Remove text height property settings
  '                       Bit02    0004 Remove color property settings
  '                       Bit03    0008 Remove font property settings
  '                       Bit04    0010 Remove underline property settings
  '                       Bit05    0020 Remove overline property settings
  '                       Bit06    0040 Remove oblique angle settings
  '                       Bit07    0080 Remove tracking spacing settings
  '                       Bit08    0100 Remove format change settings
  '                       Bit09    0200 Remove \P symbols
  '                       Bit10    0400 Remove \~ symbols
  '                       Bit11    0800 Remove \n symbols
  '                       Bit12    1000 Remove alignment property settings
  '                       Bit13    2000 Remove stacking property settings
  '++------------------------------------------------------------------------++
  If (GenStrings.IsValid(ResTxt) = True) Then
    ' A missing closing brace is added so the next check can strip the outer pair. For example,
    ' "{\C1;abc" becomes "{\C1;abc}" and then "\C1;abc".
    If (ResTxt.StartsWith("{") = True AndAlso ResTxt.EndsWith("}") = False) Then
      ResTxt &= "}"
    End If
    If (ResTxt.StartsWith("{") = True AndAlso ResTxt.EndsWith("}") = True) Then
      TmpTxt = Mid(ResTxt, 2, Len(ResTxt) - 2)
      ' The outer braces are removed only when no other braces lie inside, so nested groups keep
      ' theirs.
      If (TmpTxt.Contains("{") = False AndAlso TmpTxt.Contains("}") = False) Then
        ' Remove starting and ending bracket
        ResTxt = Mid(ResTxt, 2, Len(ResTxt) - 2)
      End If
    End If
    If (PrcOpt And 1) Then
      ' Remove numerator/denominator values
      ResTxt = Remove(ResTxt, "\pi-", ";", False)
      ResTxt = Remove(ResTxt, "\pxi-", ";", False)
    End If
    If (PrcOpt And 2) Then
      ' Remove height values
      ResTxt = Remove(ResTxt, "\H", ";", False)
    End If
    If (PrcOpt And 4) Then
      ' Remove color values
      ResTxt = Remove(ResTxt, "{\C", ";", "}")
      ResTxt = Remove(ResTxt, "\C", ";", False)
      ResTxt = Remove(ResTxt, "\c", ";", False)
    End If
    If (PrcOpt And 8) Then
      ' Remove font values
      ResTxt = Remove(ResTxt, "{\f", ";", "}")
      ResTxt = Remove(ResTxt, "\F", ";", False)
      ResTxt = Remove(ResTxt, "\f", ";", False)
    End If
    If (PrcOpt And 16) Then
      ' Remove underline values
      ResTxt = Remove(ResTxt, "{\L", "", "}")
      ' String.Replace is case-sensitive, so the upper and lower forms are replaced separately.
      ResTxt = ResTxt.Replace("\L", "")
      ResTxt = ResTxt.Replace("\l", "")
    End If
    If (PrcOpt And 32) Then
      ' Remove overline values
      ResTxt = Remove(ResTxt, "{\O", "", "}")
      ResTxt = ResTxt.Replace("\O", "")
      ResTxt = ResTxt.Replace("\o", "")
    End If
    If (PrcOpt And 64) Then
      ' Remove obligue angle values
      ResTxt = Remove(ResTxt, "{\Q", ";", "}")
    End If
    If (PrcOpt And 128) Then
      ' Remove tracking values
      ResTxt = Remove(ResTxt, "{\T", ";", "}")
    End If
    If (PrcOpt And 256) Then
      ' Remove width factor values
      ResTxt = Remove(ResTxt, "{\W", ";", "}")
    End If
    If (PrcOpt And 512) Then
      ' Remove \P values
      ResTxt = ResTxt.Replace("\P", vbNewLine)
    End If
    If (PrcOpt And 1024) Then
      ' Remove \~ values
      ResTxt = ResTxt.Replace("\~", " ")
    End If
    If (PrcOpt And 2048) Then
      ' Remove \n values
      ResTxt = ResTxt.Replace("\n", vbNewLine)
    End If
    If (PrcOpt And 4096) Then
      ' Remove alignment values
      ResTxt = Remove(ResTxt, "\A", ";", False)
    End If
    If (PrcOpt And 8192) Then
      ' Remove stacking values, keep numerator and denominator seperated by a space
      Dim StkBeg As Integer = ResTxt.IndexOf("\S")
      Dim StkEnd As Integer = -1
      If (StkBeg > -1) Then StkEnd = ResTxt.IndexOf(";", StkBeg)
      TmpStr = ""
      If (StkEnd > -1) Then TmpStr = ResTxt.Substring(StkBeg + 2, StkEnd - StkBeg - 2)
      TmpTxt = TmpStr.Replace("^", " ")
      If (TmpTxt.Length > 0) Then
        ResTxt = ResTxt.Replace("\S" & TmpStr & ";", TmpTxt)
      End If
    End If
  End If
  StripMtext = ResTxt
End Function

End Module

' Shows a web page's HTML source, builds a tree of the element names, tag names, ids and forms
' found in it, and, when a tree node is picked, writes a WebBrowser access expression for that
' node, highlights the matching text and offers member suffixes to append and copy. The htmlCode
' field is shared: FormHtml_Load fills it, treeSet lowercases and strips it in place, and
' htmlHighright splits and redisplays that stripped text. treeSet adds the tree's category nodes
' in a fixed order, and the tree helpers then address those nodes by position.
' TreeView1_AfterSelect drives htmlHighright and htmlCodeOption, and ComboOption changes rerun it.
Imports System.Windows.Forms

Public Class FormHtml

    ''' <summary>
    ''' Holds the page text. After treeSet runs it is lowercased, with comment, script, noscript and
    ''' style blocks removed, and every later search and the highlighted view work on that form.
    ''' </summary>
    Dim htmlCode As String

    Private Sub FormHtml_Load(ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles MyBase.Load

        ' Only renderEngine 0 reads source, from the WebBrowser of this newly created TabBrowser;
        ' 1 and 2 put a notice string in its place, and any other value leaves htmlCode as it was.
        Dim Browser As New TabBrowser()

        If Form1.renderEngine = 0 Then
            htmlCode = CType(Browser.WebBrowser, WebBrowser).DocumentText
        ElseIf Form1.renderEngine = 1 Then
            Me.htmlCode = "Geckoモードでは使用できません。Tridentモードで使用できます。"
        ElseIf Form1.renderEngine = 2 Then
            Me.htmlCode = "WebKitモードでは使用できません。Tridentモードで使用できます。"
        End If


        ' The unmodified text is shown here before treeSet lowercases and strips htmlCode in
        ' place.
        RichTextHtmlOriginal.Text = htmlCode



        treeSet()

    End Sub

    Private Sub ButtonReload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonReload.Click
        ' Reload reruns the whole load handler with null arguments, which it never reads, so the
        ' source is read again and the tree is rebuilt.
        FormHtml_Load(Nothing, Nothing)
    End Sub

    Private Sub treeSet()

        Dim ts As Integer
        Dim te As Integer

        ' Lowercasing makes every later search case-insensitive, so the tree keys, the expression
        ' and the highlighting all use lowercase text.
        htmlCode = htmlCode.ToLower() + "   "

        ' Each pass removes the text from the first "<!--" through the end of the first "-->" after
        ' it. For "a<!--x-->b", ts = 1 and te = 6 + 3 = 9, which leaves "ab".
        While htmlCode.IndexOf("<!--") > 0 AndAlso htmlCode.IndexOf("-->", htmlCode.IndexOf("<!--")) > 0
            ts = htmlCode.IndexOf("<!--")
            te = htmlCode.IndexOf("-->", ts) + 3
            htmlCode = htmlCode.Substring(0, ts) + htmlCode.Substring(te)
        End While

        ' Works like the comment loop. For "a<script>x</script>b", ts = 1 and te = 11 + 8 = 19,
        ' which leaves "ab". An opening with no closing after it ends the loop.
        While htmlCode.IndexOf("<script") > 0 AndAlso htmlCode.IndexOf("/script>", htmlCode.IndexOf("<script")) > 0
            ts = htmlCode.IndexOf("<script")
            te = htmlCode.IndexOf("/script>", ts) + 8
            htmlCode = htmlCode.Substring(0, ts) + htmlCode.Substring(te)
        End While

        While htmlCode.IndexOf("<noscript") > 0 AndAlso htmlCode.IndexOf("/noscript>", htmlCode.IndexOf("<noscript")) > 0
            ts = htmlCode.IndexOf("<noscript")
            te = htmlCode.IndexOf("/noscript>", ts) + 10
            htmlCode = htmlCode.Substring(0, ts) + htmlCode.Substring(te)
        End While

        While htmlCode.IndexOf("<style") > 0 AndAlso htmlCode.IndexOf("/style>", htmlCode.IndexOf("<style")) > 0
            ts = htmlCode.IndexOf("<style")
            te = htmlCode.IndexOf("/style>", ts) + 7
            htmlCode = htmlCode.Substring(0, ts) + htmlCode.Substring(te)
        End While

        ' RichTextHtml shows the stripped text until htmlHighright rebuilds it with colours.
        RichTextHtml.Text = htmlCode

        ' BeginUpdate and EndUpdate stop the tree from repainting while the many nodes are added.
        TreeView1.BeginUpdate()

        TreeView1.Nodes.Clear()
        ' The add order fixes the indexes used by the helpers: All is child 0 of Document and
        ' holds GetElementsByName, and tag names, ids and forms are children 1, 2 and 3.
        TreeView1.Nodes.Add("Document")
        TreeView1.Nodes(0).Nodes.Add("All")

        '■name
        TreeView1.Nodes(0).Nodes(0).Nodes.Add("GetElementsByName")
        treeSetName(htmlCode)

        '■タグ
        TreeView1.Nodes(0).Nodes.Add("GetElementByTagName")
        treeSetTagName(htmlCode)

        '■ID
        TreeView1.Nodes(0).Nodes.Add("GetElementById")
        treeSetId(htmlCode)

        '■Forms
        TreeView1.Nodes(0).Nodes.Add("Forms")
        treeSetForm(htmlCode)

        TreeView1.Nodes(0).Expand()
        TreeView1.Nodes(0).Nodes(0).Expand()

        TreeView1.EndUpdate()


    End Sub

    ''' <summary>
    ''' Counts each distinct value that follows "name=" and adds it under GetElementsByName with one
    ''' numbered child per occurrence.
    ''' </summary>
    Private Sub treeSetName(ByVal htmlCode As String)

        Dim foundFlag As Boolean

        Dim c As Integer
        Dim d As Integer


        Dim nameValues As String() = {}
        Dim countNum As Integer() = {}
        Dim qualifierName As String()
        Dim strName As String

        Dim pieces As String()
        Dim piece As String

        '▼name
        pieces = Split(htmlCode, "name=")

        '============================================================================================='
        ' name 
        '============================================================================================='
        For Each piece In pieces
            ' The first piece is the text before the first "name=", and it is skipped when it
            ' starts with "<".
            If piece.StartsWith("<") Then Continue For
            If piece.StartsWith("""") Then

                ' For a quoted value, element 0 is the empty text before the opening quote and
                ' element 1 is the value. For example, "q" type=x> gives q.
                qualifierName = piece.Split(""""c)
                strName = qualifierName(1)

                foundFlag = False

                ' A linear search over the names found so far: a repeat only increments its count.
                For c = 0 To nameValues.Length - 1
                    If nameValues(c) = strName Then
                        countNum(c) += 1
                        foundFlag = True
                        Exit For
                    End If
                Next

                If Not foundFlag Then

                    ' Both arrays grow by one, and the new name gets the last index with a count
                    ' of 1.
                    ReDim Preserve nameValues(nameValues.Length)
                    ReDim Preserve countNum(nameValues.Length)
                    nameValues(nameValues.Length - 1) = strName
                    countNum(nameValues.Length - 1) = 1

                End If

            Else
                ' An unquoted value ends at the first space or ">". For example, q>... gives q.
                qualifierName = piece.Split(" "c, ">"c)
                strName = qualifierName(0)

                foundFlag = False

                For c = 0 To nameValues.Length - 1
                    If nameValues(c) = strName Then
                        countNum(c) += 1
                        foundFlag = True
                        Exit For
                    End If
                Next

                If Not foundFlag Then

                    ReDim Preserve nameValues(nameValues.Length)
                    ReDim Preserve countNum(nameValues.Length)
                    nameValues(nameValues.Length - 1) = strName
                    countNum(nameValues.Length - 1) = 1

                End If
            End If
        Next

        ' A name seen twice, such as q, gets the children "0" and "1". TreeView1_AfterSelect reads
        ' those texts as collection indexes.
        For c = 0 To nameValues.Length - 1
            TreeView1.Nodes(0).Nodes(0).Nodes(0).Nodes.Add(nameValues(c))
            For d = 0 To countNum(c) - 1
                TreeView1.Nodes(0).Nodes(0).Nodes(0).Nodes(c).Nodes.Add(d.ToString())
            Next
        Next


    End Sub

    ''' <summary>
    ''' Splitting on "&lt;" puts each tag's text at the start of a piece, and pieces for closing
    ''' tags ("/") and "!" declarations are skipped. For example, the piece div class=x&gt; counts
    ''' as the tag div.
    ''' </summary>
    Private Sub treeSetTagName(ByVal htmlCode As String)

        Dim foundFlag As Boolean

        Dim c As Integer
        Dim d As Integer


        Dim nameValues As String() = {}
        Dim countNum As Integer() = {}
        Dim qualifierName As String()
        Dim strName As String

        Dim objArr As String()
        Dim strObj As String

        '----------------------------------------------------------

        objArr = Split(htmlCode, "<")


        For Each strObj In objArr
            If strObj <> "" AndAlso Not strObj.StartsWith("/") AndAlso Not strObj.StartsWith("!") Then
                qualifierName = strObj.Split(" "c, ">"c)
                strName = qualifierName(0)

                foundFlag = False
                For c = 0 To nameValues.Length - 1
                    If nameValues(c) = strName Then
                        countNum(c) += 1
                        foundFlag = True
                        Exit For
                    End If
                Next

                If Not foundFlag Then

                    ReDim Preserve nameValues(nameValues.Length)
                    ReDim Preserve countNum(nameValues.Length)
                    nameValues(nameValues.Length - 1) = strName
                    countNum(nameValues.Length - 1) = 1

                End If
            End If
        Next

        ' Tag names go under GetElementByTagName, which is child 1 of Document.
        For c = 0 To nameValues.Length - 1
            TreeView1.Nodes(0).Nodes(1).Nodes.Add(nameValues(c))
            For d = 0 To countNum(c) - 1
                TreeView1.Nodes(0).Nodes(1).Nodes(c).Nodes.Add(d.ToString())
            Next
        Next

    End Sub

    ''' <summary>
    ''' Takes values after "id=" the same way treeSetName does, but without merging duplicates:
    ''' every occurrence becomes its own node, with no numbered children.
    ''' </summary>
    Private Sub treeSetId(ByVal htmlCode As String)

        Dim c As Integer

        Dim nameValues As String() = {}
        Dim qualifierName As String()
        Dim strName As String

        Dim pieces As String()
        Dim piece As String

        '----------------------------------------------------------
        pieces = Split(htmlCode, "id=")
        '----------------------------------------------------------
        '============================================================================================='
        ' id 
        '============================================================================================='
        For Each piece In pieces
            If piece.StartsWith("<") Then Continue For
            If piece.StartsWith("""") Then

                qualifierName = piece.Split(""""c)
                strName = qualifierName(1)

                ReDim Preserve nameValues(nameValues.Length)

                nameValues(nameValues.Length - 1) = strName

            Else
                qualifierName = piece.Split(" "c, ">"c)
                strName = qualifierName(0)

                ReDim Preserve nameValues(nameValues.Length)

                nameValues(nameValues.Length - 1) = strName

            End If
        Next

        For c = 0 To nameValues.Length - 1
            TreeView1.Nodes(0).Nodes(2).Nodes.Add(nameValues(c))
        Next

    End Sub

    ''' <summary>
    ''' Split gives one more piece than there are "&lt;form" occurrences, so two forms give three
    ''' pieces and the loop adds the nodes "0" and "1".
    ''' </summary>
    Private Sub treeSetForm(ByVal htmlCode As String)
        Dim a As Integer
        Dim pieces As String()

        pieces = Split(htmlCode, "<form")
        '============================================================================================='
        ' form 
        '============================================================================================='
        For a = 0 To pieces.Length() - 2
            TreeView1.Nodes(0).Nodes(3).Nodes.Add(a.ToString())
        Next
    End Sub

    Private Sub ButtonClipboard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClipboard.Click
        ' Nothing is copied before a tree node has been chosen: Clipboard.SetText throws on an empty string.
        If TextResult.TextLength = 0 Then Exit Sub
        Clipboard.SetText(TextResult.Text)
        ' The message repeats the copied text, and its title is Form1.APPNAME.
        MessageBox.Show(Me, "クリップボードへコピーしました" & vbCrLf & vbCrLf & TextResult.Text, Form1.APPNAME, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect

        If TreeView1.SelectedNode Is Nothing Then
            Exit Sub
        End If

        Dim texts As String()

        Dim domStr As String = ".WebBrowser"

        Dim searchStr1 As String = ""
        Dim searchStr2 As String = ""


        Dim searchNum As Integer = 0
        Dim searchItem As Boolean = False

        Dim searchAll As Boolean = False
        Dim searchByTagName As Boolean = False
        Dim searchById As Boolean = False
        Dim searchForms As Boolean = False
        Dim searchItem2 As Boolean = False

        ' With a comma separator, FullPath splits into the node texts from the root down.
        TreeView1.PathSeparator = ","

        texts = TreeView1.SelectedNode.FullPath.Split(","c)

        ' Fixed category names append a member to the expression. Any other node text is a key or
        ' an index and is handled in Case Else.
        For Each txt As String In texts
            Select Case txt
                Case "Document", "All"
                    domStr = domStr & "." & txt
                Case "GetElementsByName"
                    domStr = domStr & "." & txt
                    ' For names, searchStr1 becomes the quoted form name="q" and searchStr2 the
                    ' unquoted form name=q once the key node has been read.
                    searchStr1 = "name="
                    searchStr2 = "name="
                    searchAll = True
                Case "GetElementByTagName"
                    domStr = domStr & "." & txt
                    ' For a tag key such as div, Case Else turns this into searchStr1 = "<div "
                    ' and searchStr2 = "<div>".
                    searchStr2 = "<"
                    searchByTagName = True
                Case "GetElementById"
                    domStr = domStr & "." & txt
                    searchStr1 = "id="
                    searchStr2 = "id="
                    searchById = True
                Case "Forms"
                    domStr = domStr & "." & txt
                    ' searchStr1 stays empty and searchItem2 is set at once, so selecting Forms
                    ' alone highlights every "<form", with the first one in red.
                    searchStr2 = "<form"
                    searchForms = True
                    searchItem2 = True
                Case ""
                Case Else
                    ' A part that is a whole number is taken as a collection index. Any other part,
                    ' such as the name 2col, is taken as a quoted key. For example,
                    ' Document,All,GetElementsByName,q,0 becomes
                    ' .WebBrowser.Document.All.GetElementsByName("q")(0).
                    Select Case Char.IsDigit(txt.Chars(0)) AndAlso Integer.TryParse(txt, Nothing)
                        Case True
                            domStr = domStr & "(" & txt & ")"
                            ' The index picks which match htmlHighright marks in red and where the
                            ' caret is placed.
                            searchNum = CInt(txt)
                            searchItem = True
                        Case Else
                            domStr = domStr & "(""" & txt & """)"
                            If searchStr1 <> "" Then
                                searchStr1 = searchStr1 & """" & txt & """"
                                searchItem2 = True
                            End If
                            If searchStr2 <> "" Then
                                searchStr2 = searchStr2 & txt
                                searchItem2 = True
                                If searchByTagName Then
                                    searchStr1 = searchStr2 & " "
                                    searchStr2 = searchStr2 & ">"
                                End If
                            End If
                    End Select
            End Select
        Next

        ' The expression ends with whatever suffix ComboOption currently shows.
        TextResult.Text = domStr & ComboOption.Text

        ' searchItem2 is set only by a name, tag or id key node or by Forms. Document, All and the
        ' bare method nodes just clear the label and leave the view as it is.
        If searchItem2 Then

            LabelSearch.Text = searchStr1 & "  " & searchStr2

            htmlHighright(searchStr1, searchStr2, searchNum)

            htmlCodeOption(searchAll, searchByTagName, searchById, searchForms, searchItem, searchItem2)

        Else
            LabelSearch.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds RichTextHtml from htmlCode piece by piece: matches of either search string are
    ''' numbered in document order, match searchNum is red and bold, other matches are dark orange,
    ''' and the remaining text is gray.
    ''' </summary>
    Private Sub htmlHighright(ByVal searchStr1 As String, ByVal searchStr2 As String, ByVal searchNum As Integer)

        RichTextHtml.Clear()

        ' Records the text offset at which each match starts, growing by 100 entries whenever it
        ' fills up.
        Dim searchStart(100) As Integer
        Dim searchFlag As Boolean = False
        Dim textPoint As Integer = 0
        Dim colorPoint As Integer = 0

        Dim textArr1 As String()
        Dim textArr2 As String()
        Dim str1 As String
        Dim str2 As String

        ' Visual Basic's Split returns the whole text as a single element when the delimiter is
        ' empty, so the Forms path, whose searchStr1 is empty, takes the Else branch.
        textArr1 = Split(htmlCode, searchStr1)

        If textArr1.Length > 1 Then

            ' Setting searchFlag to True means the first piece gets no match before it. Every
            ' later piece is preceded by the delimiter that Split removed, and that delimiter is
            ' added back as a numbered match.
            searchFlag = True

            For Each str1 In textArr1

                If Not searchFlag Then
                    searchStart(textPoint) = RichTextHtml.TextLength
                    textPoint += 1
                    If searchStart.Length = textPoint Then
                        ReDim Preserve searchStart(searchStart.Length + 100)
                    End If

                    If colorPoint = searchNum Then
                        htmlCodeAddText(searchStr1, Color.Red)
                    Else
                        htmlCodeAddText(searchStr1, Color.DarkOrange)
                    End If
                    colorPoint += 1
                Else
                    searchFlag = False
                End If

                ' For the text a name="q" b name=q c, the outer split gives "a " and " b name=q
                ' c". The quoted match becomes number 0, and name=q inside the second piece
                ' becomes number 1.
                textArr2 = Split(str1, searchStr2)

                If textArr2.Length > 1 Then

                    searchFlag = True

                    For Each str2 In textArr2

                        If Not searchFlag Then
                            searchStart(textPoint) = RichTextHtml.TextLength
                            textPoint += 1
                            If searchStart.Length = textPoint Then
                                ReDim Preserve searchStart(searchStart.Length + 100)
                            End If

                            If colorPoint = searchNum Then
                                htmlCodeAddText(searchStr2, Color.Red)
                            Else
                                htmlCodeAddText(searchStr2, Color.DarkOrange)
                            End If
                            colorPoint += 1
                        Else
                            searchFlag = False
                        End If
                        htmlCodeAddText(str2, Color.Gray)

                    Next str2
                Else

                    htmlCodeAddText(str1, Color.Gray)

                End If


            Next str1
        Else

            textArr2 = Split(htmlCode, searchStr2)

            If textArr2.Length > 1 Then

                searchFlag = True

                For Each str2 In textArr2

                    If Not searchFlag Then
                        searchStart(textPoint) = RichTextHtml.TextLength
                        textPoint += 1
                        If searchStart.Length = textPoint Then
                            ReDim Preserve searchStart(searchStart.Length + 100)
                        End If

                        If colorPoint = searchNum Then
                            htmlCodeAddText(searchStr2, Color.Red)
                        Else
                            htmlCodeAddText(searchStr2, Color.DarkOrange)
                        End If
                        colorPoint += 1
                    Else
                        searchFlag = False
                    End If
                    htmlCodeAddText(str2, Color.Gray)

                Next str2
            Else
                htmlCodeAddText(htmlCode, Color.Gray)
            End If

        End If

        ' With no match, every entry is still 0, so a searchNum of 0 puts the caret at the top.
        RichTextHtml.SelectionStart = searchStart(searchNum)
        RichTextHtml.Focus()
        RichTextHtml.ScrollToCaret()

    End Sub


    ''' <summary>
    ''' Sets the colour and font for the caret position and then inserts str there. Nothing is
    ''' selected, so the assignment inserts at the caret, which moves past the new text, and
    ''' successive calls append in order. Red text is bold, and every other colour is regular.
    ''' </summary>
    Private Sub htmlCodeAddText(ByVal str As String, ByVal col As Color)
        RichTextHtml.SelectionColor = col
        If col.Equals(Color.Red) Then
            RichTextHtml.SelectionFont = New Font(RichTextHtml.SelectionFont.FontFamily, RichTextHtml.SelectionFont.Size, FontStyle.Bold)
        Else
            RichTextHtml.SelectionFont = New Font(RichTextHtml.SelectionFont.FontFamily, RichTextHtml.SelectionFont.Size, FontStyle.Regular)
        End If

        RichTextHtml.SelectedText += str
    End Sub


    ''' <summary>
    ''' selectNumFlag means the path contains a numeric index. selectItemFlag is not read. Each
    ''' filled list starts with an empty item so the user can go back to no suffix.
    ''' </summary>
    Private Sub htmlCodeOption(ByVal selectByNameFlag As Boolean, _
        ByVal selectByTagNameFlag As Boolean, _
        ByVal selectByIdFlag As Boolean, _
        ByVal selectFormsFlag As Boolean, _
        ByVal selectNumFlag As Boolean, _
        ByVal selectItemFlag As Boolean)
        ComboOption.Items.Clear()
        ComboOption.Enabled = False

        ' The empty branches fall through to the element member list: a name with an index, a tag
        ' with an index, or any id. Forms with an index gets submit only, and every other case
        ' leaves the list cleared and disabled.
        If selectByNameFlag = True AndAlso selectNumFlag Then
        ElseIf selectByTagNameFlag = True AndAlso selectNumFlag Then
        ElseIf selectByIdFlag = True Then

        Else
            If selectFormsFlag Then
                If selectNumFlag Then
                    ComboOption.Items.Add("")
                    ComboOption.Items.Add(".InvokeMember(""submit"")")
                    ComboOption.Enabled = True
                End If
            End If
            Exit Sub
        End If

        ComboOption.Items.Add("")
        ComboOption.Items.Add(".innerText = ""テキスト""")
        ComboOption.Items.Add(".innerHtml = ""HTML文""")
        ComboOption.Items.Add(".SetAttribute(""value"", ""値"")")
        ComboOption.Items.Add(".GetAttribute(""value"")")
        ComboOption.Items.Add(".InvokeMember(""click"")")

        ComboOption.Enabled = True

    End Sub

    Private Sub ComboOption_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboOption.SelectedIndexChanged
        ' Reruns the selection handler so that TextResult picks up the new suffix. That handler
        ' reads SelectedNode rather than its arguments.
        TreeView1_AfterSelect(Nothing, Nothing)
    End Sub
End Class

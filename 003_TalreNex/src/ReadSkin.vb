Imports System.Xml
Imports System.Drawing
Imports System.Windows.Forms
''' <summary>
''' Reads colours, version text, a signup value and a logo address from a skin XmlDocument and
''' applies them to Windows Forms controls. Every method looks its section up by tag name, uses only
''' the first match, and walks that element's direct children by name. When a child name repeats,
''' the last one wins, so child order in the file matters.
''' </summary>
Public Class ReadSkin

    ''' <summary>
    ''' Holds a reference to the caller's document rather than a copy, so edits made to that
    ''' XmlDocument after construction show up in later calls.
    ''' </summary>
    Dim doc As XmlDocument
    ''' <summary>
    ''' Scratch list that every public method reassigns before use; no value carries from one call
    ''' to the next.
    ''' </summary>
    Dim xml_node As XmlNodeList

    ''' <summary>
    ''' Nothing is read here. A document lacking a Version, Forms or Logo element only fails later,
    ''' when the method that needs that element indexes its first match.
    ''' </summary>
    Sub New(ByRef xml_doc As XmlDocument)
        doc = xml_doc
        xml_node = Nothing
    End Sub

    ''' <summary>
    ''' Returns four slots (VB bounds 0 to 3): 0 AppName, 1 ReleaseVersion, 2 Manufacturer, 3
    ''' Description. A missing child leaves its slot as an empty string, never Nothing.
    ''' </summary>
    Public Function getVersion() As String()
        Dim Version(3) As String
        Version(0) = ""
        Version(1) = ""
        Version(2) = ""
        Version(3) = ""
        ' Only the first Version element is read; any later ones are ignored.
        xml_node = doc.GetElementsByTagName("Version")
        Dim child As XmlNode
        For Each child In xml_node(0).ChildNodes
            If child.Name = "AppName" Then
                Version(0) = child.InnerText
            End If
            If child.Name = "ReleaseVersion" Then
                Version(1) = child.InnerText
            End If
            If child.Name = "Manufacturer" Then
                Version(2) = child.InnerText
            End If

            If child.Name = "Description" Then
                Version(3) = child.InnerText
            End If
        Next
        Return Version
    End Function

    ''' <summary>
    ''' Returns the text of the last SignupTag child of the first Version element, or the literal
    ''' default below when there is no such child.
    ''' </summary>
    Public Function getSignup() As String
        getSignup = "ha"
        xml_node = doc.GetElementsByTagName("Version")
        Dim child As XmlNode
        For Each child In xml_node(0).ChildNodes
            If child.Name = "SignupTag" Then
                getSignup = child.InnerText
            End If
        Next
        Return getSignup

    End Function

    ''' <summary>
    ''' Sets only the form's own BackColor from FormColorBG; child controls are left to the other
    ''' skin methods.
    ''' </summary>
    Public Sub skinForm(ByRef fm As Form)
        xml_node = doc.GetElementsByTagName("Forms")
        Dim child As XmlNode
        Dim colorString() As String
        For Each child In xml_node(0).ChildNodes
            If child.Name = "FormColorBG" Then
                Dim txt = child.InnerText
                ' Colours are stored as "R,G,B" decimal text. Example: "255,128,0" splits into
                ' {"255","128","0"}, each part passes through CByte, and the result is
                ' Color.FromArgb(255, 128, 0), opaque. Each part must convert to a byte from 0 to
                ' 255, or CByte throws. Fewer than three parts fails on the index, and a fourth
                ' part is ignored.
                colorString = txt.Split(",")
                fm.BackColor = Color.FromArgb(CByte(colorString(0)), CByte(colorString(1)), CByte(colorString(2)))
            End If
        Next
    End Sub
    ''' <summary>
    ''' Always returns an empty string without reading the document.
    ''' </summary>
    Public Function getName() As String
        Return ""
    End Function

    ''' <summary>
    ''' Assigning Url makes the browser navigate to the LogoWeb address. The text must be an
    ''' absolute URI, because UriKind.Absolute rejects relative paths with a UriFormatException.
    ''' </summary>
    Public Sub skinLogo(ByRef wb As WebBrowser)
        xml_node = doc.GetElementsByTagName("Logo")
        Dim child As XmlNode
        For Each child In xml_node(0).ChildNodes
            If child.Name = "LogoWeb" Then
                wb.Url = New System.Uri(child.InnerText, System.UriKind.Absolute)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Gives the label the form background so it blends in, and the TextColor foreground.
    ''' </summary>
    Public Sub skinLabel(ByRef lbl As Label)
        xml_node = doc.GetElementsByTagName("Forms")
        Dim child As XmlNode
        Dim colorString() As String
        Dim colorString2() As String
        For Each child In xml_node(0).ChildNodes
            If child.Name = "FormColorBG" Then
                Dim txt = child.InnerText
                colorString = txt.Split(",")
                lbl.BackColor = Color.FromArgb(CByte(colorString(0)), CByte(colorString(1)), CByte(colorString(2)))
            End If
            If child.Name = "TextColor" Then
                Dim txt = child.InnerText
                colorString2 = txt.Split(",")
                lbl.ForeColor = Color.FromArgb(CByte(colorString2(0)), CByte(colorString2(1)), CByte(colorString2(2)))
            End If
        Next
    End Sub

    ''' <summary>
    ''' lbl picks the style. True styles the box like a label, with a FormColorBG background and
    ''' TextColor text. False gives it the TextAreaColorBG background and black text.
    ''' </summary>
    Public Sub skinTextBox(ByRef txb As TextBox, ByVal lbl As Boolean)
        xml_node = doc.GetElementsByTagName("Forms")
        Dim child As XmlNode
        Dim colorString() As String
        Dim colorString2() As String
        Dim colorString3() As String

        For Each child In xml_node(0).ChildNodes
            If child.Name = "FormColorBG" And lbl = True Then
                Dim txt = child.InnerText
                colorString = txt.Split(",")
                txb.BackColor = Color.FromArgb(CByte(colorString(0)), CByte(colorString(1)), CByte(colorString(2)))
            End If
            If child.Name = "TextAreaColorBG" And lbl = False Then
                Dim txt = child.InnerText
                colorString2 = txt.Split(",")
                txb.BackColor = Color.FromArgb(CByte(colorString2(0)), CByte(colorString2(1)), CByte(colorString2(2)))
            End If
            If child.Name = "TextColor" And lbl = True Then
                Dim txt = child.InnerText
                colorString3 = txt.Split(",")
                txb.ForeColor = Color.FromArgb(CByte(colorString3(0)), CByte(colorString3(1)), CByte(colorString3(2)))
            End If
            ' With lbl False, the fore colour becomes black only if a TextColor child exists;
            ' without one the box keeps its current fore colour.
            If child.Name = "TextColor" And lbl = False Then
                txb.ForeColor = Color.FromArgb(0, 0, 0)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Rich text areas take only the TextAreaColorBG background; their text colour is not touched.
    ''' </summary>
    Public Sub skinTextArea(ByRef ta As RichTextBox)
        xml_node = doc.GetElementsByTagName("Forms")
        Dim child As XmlNode
        Dim colorString() As String
        For Each child In xml_node(0).ChildNodes
            If child.Name = "TextAreaColorBG" Then
                Dim txt = child.InnerText
                colorString = txt.Split(",")
                ta.BackColor = Color.FromArgb(CByte(colorString(0)), CByte(colorString(1)), CByte(colorString(2)))
            End If
        Next
    End Sub

    ''' <summary>
    ''' All four link colours share TextColor, so the link looks the same whether idle, pressed or
    ''' already visited.
    ''' </summary>
    Public Sub skinLink(ByRef lnk As LinkLabel)
        xml_node = doc.GetElementsByTagName("Forms")
        Dim child As XmlNode
        Dim colorString() As String
        Dim colorString2() As String
        For Each child In xml_node(0).ChildNodes
            If child.Name = "FormColorBG" Then
                Dim txt = child.InnerText
                colorString = txt.Split(",")
                lnk.BackColor = Color.FromArgb(CByte(colorString(0)), CByte(colorString(1)), CByte(colorString(2)))
            End If
            If child.Name = "TextColor" Then
                Dim txt = child.InnerText
                colorString2 = txt.Split(",")
                lnk.ForeColor = Color.FromArgb(CByte(colorString2(0)), CByte(colorString2(1)), CByte(colorString2(2)))
                lnk.ActiveLinkColor = Color.FromArgb(CByte(colorString2(0)), CByte(colorString2(1)), CByte(colorString2(2)))
                lnk.VisitedLinkColor = Color.FromArgb(CByte(colorString2(0)), CByte(colorString2(1)), CByte(colorString2(2)))
                lnk.LinkColor = Color.FromArgb(CByte(colorString2(0)), CByte(colorString2(1)), CByte(colorString2(2)))
            End If
        Next
    End Sub
    ''' <summary>
    ''' Only the list background is skinned, from the same key as text areas.
    ''' </summary>
    Public Sub skinListView(ByRef lst As ListView)
        xml_node = doc.GetElementsByTagName("Forms")
        Dim child As XmlNode
        Dim colorString() As String
        For Each child In xml_node(0).ChildNodes
            If child.Name = "TextAreaColorBG" Then
                Dim txt = child.InnerText
                colorString = txt.Split(",")
                lst.BackColor = Color.FromArgb(CByte(colorString(0)), CByte(colorString(1)), CByte(colorString(2)))
            End If
        Next
    End Sub
    ''' <summary>
    ''' Menu bars read ToolBarColorBG rather than the form background.
    ''' </summary>
    Public Sub skinMenu(ByRef men As MenuStrip)
        xml_node = doc.GetElementsByTagName("Forms")
        Dim child As XmlNode
        Dim colorString() As String
        For Each child In xml_node(0).ChildNodes
            If child.Name = "ToolBarColorBG" Then
                Dim txt = child.InnerText
                colorString = txt.Split(",")
                men.BackColor = Color.FromArgb(CByte(colorString(0)), CByte(colorString(1)), CByte(colorString(2)))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Item text reads ToolbarTextColor, a separate key from TextColor. The item background matches
    ''' the menu bar through ToolBarColorBG.
    ''' </summary>
    Public Sub skinMenuItem(ByRef itm As ToolStripMenuItem)
        xml_node = doc.GetElementsByTagName("Forms")
        Dim child As XmlNode
        Dim colorString() As String
        Dim colorString2() As String
        For Each child In xml_node(0).ChildNodes
            If child.Name = "ToolBarColorBG" Then
                Dim txt = child.InnerText
                colorString = txt.Split(",")
                itm.BackColor = Color.FromArgb(CByte(colorString(0)), CByte(colorString(1)), CByte(colorString(2)))
            End If
            If child.Name = "ToolbarTextColor" Then
                Dim txt = child.InnerText
                colorString2 = txt.Split(",")
                itm.ForeColor = Color.FromArgb(CByte(colorString2(0)), CByte(colorString2(1)), CByte(colorString2(2)))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Buttons keep their own background; only their text takes TextColor.
    ''' </summary>
    Public Sub skinButton(ByRef btn As Button)
        xml_node = doc.GetElementsByTagName("Forms")
        Dim child As XmlNode
        Dim colorString() As String
        For Each child In xml_node(0).ChildNodes
            If child.Name = "TextColor" Then
                Dim txt = child.InnerText
                colorString = txt.Split(",")
                btn.ForeColor = Color.FromArgb(CByte(colorString(0)), CByte(colorString(1)), CByte(colorString(2)))
            End If
        Next
    End Sub
End Class

' Renders a page footer as raw HTML, writing closing tags for layout containers it never opens
' itself. Render picks one of three layouts from the prefix of M1. The sidebar layout builds its
' link list through MenuRowHTML and highlights the row whose fixed id equals MID. None of the
' other properties affect the output.
Option Strict On
Option Explicit On


Imports System.ComponentModel
Imports System.Web.UI
Imports System.Web.UI.WebControls

<DefaultProperty("Text"), ToolboxData("<{0}:EvoFooter runat=server></{0}:EvoFooter>")> _
Public Class EvoFooter
    Inherits WebControl

    ''' <summary>
    ''' Render calls StartsWith on this value, so setting M1 to Nothing makes rendering throw a
    ''' NullReferenceException; the empty default matches neither prefix.
    ''' </summary>
    Dim _M1 As String = ""
    Dim _M2 As String = ""
    Dim _MID As Integer = -1
    Dim _site As String = ""

    <Bindable(True), Category("Behavior"), DefaultValue("")> _
    Property M1() As String
        Get
            Return _M1
        End Get
        Set(ByVal Value As String)
            _M1 = Value
        End Set
    End Property
    <Bindable(True), Category("Behavior"), DefaultValue("")> _
    Property M2() As String
        Get
            Return _M2
        End Get
        Set(ByVal Value As String)
            _M2 = Value
        End Set
    End Property
    ''' <summary>
    ''' Starts at its DefaultValue, -1, so an unset MID highlights no row.
    ''' </summary>
    <Bindable(True), Category("Behavior"), DefaultValue(-1)> _
    Property MID() As Integer
        Get
            Return _MID
        End Get
        Set(ByVal Value As Integer)
            _MID = Value
        End Set
    End Property
    <Bindable(True), Category("Behavior"), DefaultValue("")> _
    Property Site() As String
        Get
            Return _site
        End Get
        Set(ByVal Value As String)
            _site = Value
        End Set
    End Property

    Protected Overrides Sub Render(ByVal output As HtmlTextWriter)
        Dim category As String
        ' The prefix test is case-sensitive, so "Dream1" falls through to the sidebar layout while
        ' "dream1" takes the first branch.
        If _M1.StartsWith("dream") Then
            category = "obbeto"
        ElseIf _M1.StartsWith("evodico") Then
            category = "evodico"
        Else
            category = "evolutility"
        End If

        ' "evodico" has no Case of its own, so it lands in Case Else and gets the plain footer,
        ' not the sidebar layout.
        Select Case category

            Case "obbeto"
                output.Write("<br><hr><div class=""foot"" ><a href=""zprivacy.aspx"">Privacy Notice</a> | <a href=""company.aspx"">About Us</a> | <a href=""contact.aspx"">Contact Us</a> | &#169; 2003-2007 Obbeto.com | Powered by <a href=""http://www.evolutility.example"" target=""1"">Evolutility</a></div>")
                ' These closing tags must match, in count and order, the nested tables the
                ' surrounding page leaves open.
                output.Write("</td></tr></table></td></tr></TABLE></td></tr></TABLE></center>")

            Case "evolutility"
                With output
                    .Write("</div></div></div><div id=""secondaryContent_2columns""><div id=""columnC_2columns"">")
                    .Write("<ul class=""links"">")
                    ' Each comparison yields the selected flag, and the ids are distinct, so at
                    ' most one row is highlighted; MID = 12 marks only "To do", and the default -1
                    ' marks none.
                    .Write(MenuRowHTML("Demos", "demo.aspx", _MID = 0))
                    .Write(MenuRowHTML("Address book", "Demo_addressbook.aspx", _MID = 2, "m-address.gif"))
                    .Write(MenuRowHTML("To do", "Demo_todo.aspx", _MID = 12, "m-todo.gif"))
                    .Write(MenuRowHTML("Memo pad", "Demo_memopad.aspx", _MID = 14, "memo.gif"))
                    .Write(MenuRowHTML("Photo album", "Demo_photo.aspx", _MID = 3, "m-photo.gif"))
                    .Write(MenuRowHTML("Restaurants", "demo_restaurant.aspx", _MID = 110, "resto.gif"))
                    .Write(MenuRowHTML("Wine cellar", "demo_winecellar.aspx", _MID = 104, "m-wine.gif"))
                End With
                ' This closes the column divs written above and the containers the page opened
                ' before this control rendered.
                output.Write("</div></div><br class=""clear"" /></div></div>")
                output.Write("<div id=""footer"" class=""fluid""><a href=""zprivacy.aspx"">Privacy Notice</a> | <a href=""company.aspx"">About Us</a> | <a href=""contact.aspx"">Contact Us</a> | &#169; 2003-2007 Fenrerix, Inc.</div>")

            Case Else
                output.Write("<br><hr><div class=""foot"" ><a href=""zprivacy.aspx"">Privacy Notice</a> | <a href=""company.aspx"">About Us</a> | <a href=""contact.aspx"">Contact Us</a> | &#169; 2003-2007 Fenrerix, Inc.</div>")
                output.Write("</td></tr></table></td></tr></TABLE></td></tr></TABLE></center>")

        End Select
    End Sub
    Private Function MenuRowHTML(ByVal menuTitle As String, ByVal menuLink As String, Optional ByVal selected As Boolean = False, Optional ByVal Icon As String = "") As String
        Dim q As New System.Text.StringBuilder

        If selected Then
            q.Append("<li class=""sel""><a href=""").Append(menuLink).Append(""">")
        Else
            q.Append("<li><a href=""").Append(menuLink).Append(""">")
        End If

        ' An empty or Nothing icon skips the image, so the title text sits directly inside the
        ' link.
        If Not String.IsNullOrEmpty(Icon) Then
            q.Append("<img src=""pixevo/").Append(Icon).Append(""" border=0>&nbsp;")
        End If

        q.Append(menuTitle).Append("</a>")

        Return q.ToString()
    End Function
End Class

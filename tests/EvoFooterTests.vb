''' <summary>
''' Tests that render an EvoFooter after setting M1 and MID, then check its HTML for three layouts:
''' a list menu with one row marked selected, a footer with a powered-by line that closes nested
''' tables, and a link footer that also closes tables but has no menu. M1 picks the layout, and the
''' prefix check is case sensitive. MID picks the selected row. Every test goes through Render, and
''' the menu tests count selected rows with SelCount.
''' </summary>
Public Class EvoFooterTests

    ' Renders the control as a page does: properties set, then RenderControl.
    Private Shared Function Render(footer As EvoFooter) As String
        ' Rendering into a bare writer returns only what the control wrote, with no page markup
        ' around it.
        Dim text As New StringWriter()
        footer.RenderControl(New HtmlTextWriter(text))
        Return text.ToString()
    End Function

    Private Shared Function SelCount(html As String) As Integer
        ' Splitting on the selected-row tag gives one more piece than there are matches: one match
        ' gives 2 pieces, which gives 1.
        Return html.Split({"<li class=""sel"">"}, StringSplitOptions.None).Length - 1
    End Function

    Private Const Links As String = "<a href=""zprivacy.aspx"">Privacy Notice</a> | <a href=""company.aspx"">About Us</a> | <a href=""contact.aspx"">Contact Us</a> | "
    Private Const Fenrerix As String = "&#169; 2003-2007 Fenrerix, Inc.</div>"
    Private Const ClosesTables As String = "</td></tr></table></td></tr></TABLE></td></tr></TABLE></center>"

    <Fact>
    Public Sub EvolutilityLayoutRendersMenuWithMidSelected()
        Dim html = Render(New EvoFooter With {.M1 = "", .MID = 12})
        Assert.StartsWith("</div></div></div><div id=""secondaryContent_2columns"">", html)
        ' Seven list items but only six icons, so one row renders without an image.
        Assert.Equal(7, html.Split({"<li"}, StringSplitOptions.None).Length - 1)
        Assert.Equal(6, html.Split({"<img src=""pixevo/"}, StringSplitOptions.None).Length - 1)
        Assert.Contains("<li class=""sel""><a href=""Demo_todo.aspx""><img src=""pixevo/m-todo.gif"" border=0>&nbsp;To do</a>", html)
        Assert.Equal(1, SelCount(html))
        Assert.EndsWith("</div></div><br class=""clear"" /></div></div><div id=""footer"" class=""fluid"">" & Links & Fenrerix, html)
    End Sub

    <Fact>
    Public Sub ObbetoLayoutForDreamPrefix()
        Dim html = Render(New EvoFooter With {.M1 = "dreamhome", .MID = 12})
        Assert.StartsWith("<br><hr><div class=""foot"" >", html)
        Assert.Contains("&#169; 2003-2007 Obbeto.com | Powered by <a href=""http://www.evolutility.example"" target=""1"">Evolutility</a></div>" & ClosesTables, html)
        Assert.EndsWith(ClosesTables, html)
        Assert.DoesNotContain("<ul", html)
    End Sub

    <Fact>
    Public Sub EvodicoLayoutClosesTablesWithoutMenu()
        Dim html = Render(New EvoFooter With {.M1 = "evodico_words", .MID = 12})
        ' Equality checks the whole output, so no menu or stray markup can slip in.
        Assert.Equal("<br><hr><div class=""foot"" >" & Links & Fenrerix & ClosesTables, html)
    End Sub

    <Fact>
    Public Sub AtMostOneRowIsSelected()
        ' With no MID set, no row is selected. Setting MID to 0 selects the first row.
        Assert.Equal(0, SelCount(Render(New EvoFooter())))
        Dim html = Render(New EvoFooter With {.MID = 0})
        Assert.Equal(1, SelCount(html))
        Assert.Contains("<li class=""sel""><a href=""demo.aspx"">Demos</a>", html)
    End Sub

    <Fact>
    Public Sub PrefixTestIsCaseSensitive()
        Dim html = Render(New EvoFooter With {.M1 = "Dreamhome"})
        Assert.Contains("<ul class=""links"">", html)
        Assert.DoesNotContain("Obbeto", html)
    End Sub

End Class

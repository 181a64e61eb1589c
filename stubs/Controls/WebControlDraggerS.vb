' Stand-in for the outside dragger web control (its assembly can't be had): it renders the client
' script that defines Drag.init(element, root, minX, maxX, minY, maxY, swapHorz, swapVert), which
' lets the mouse drag the element (or root, when given) by its left and top. Bounds and swapped
' references are not supported: frame3 passes null and false for them.
Imports System.Web.UI

Namespace Holool.Anwar.Web.Controls.UI.WebControlDraggerS
    Public Class WebControlDraggerS
        Inherits Control

        Protected Overrides Sub Render(ByVal writer As HtmlTextWriter)
            writer.Write("<script type=""text/javascript"">" & _
                "var Drag = { init: function (o, root) { var r = root || o;" & _
                " o.onmousedown = function (e) { e = e || window.event; var t = e.target || e.srcElement;" & _
                " if (t.tagName == 'INPUT') return true;" & _
                " var dx = e.clientX - r.offsetLeft, dy = e.clientY - r.offsetTop;" & _
                " document.onmousemove = function (m) { m = m || window.event;" & _
                " r.style.left = (m.clientX - dx) + 'px'; r.style.top = (m.clientY - dy) + 'px'; return false; };" & _
                " document.onmouseup = function () { document.onmousemove = document.onmouseup = null; };" & _
                " return false; }; } };</script>")
        End Sub
    End Class
End Namespace

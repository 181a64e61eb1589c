' Stand-in for the outside message box web control that frame3 asks its questions through (its
' assembly can't be had). Only the members that frame3 calls; it renders the box as plain HTML.
Imports System.Drawing
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls

Namespace NewMsgBoxAsp.Holool.Anwar.Web.Controls.UI
    Public Class MessageBox
        Inherits Control

        ' 1: Yes; 2: Yes and No; 3: Yes, No and Cancel.
        Public MB_Button As Integer = 1
        Public MB_Top, MB_Left, MB_Width, MB_Height, MB_ButtonWidth, MB_MessageFontSize As Integer
        Public MB_IDYes, MB_IDNo, MB_IDCancel As String
        Public MB_ButtonYesText As String = "Yes", MB_ButtonNoText As String = "No", MB_ButtonCancelText As String = "Cancel"
        Public MB_Title, MB_Message, MB_Image, MB_TitleFontName As String
        Public MB_TitleBarColor, MB_BoxColor, MB_BoxShadowColor, MB_TitleFontColor, MB_ImageBorderColor As Color
        Public MB_ButtonBackColor, MB_ButtonBorderColor, MB_ButtonForeColor, MB_BorderColor As Color
        Public MB_TitleFontBold, MB_ButtonFontBold As Boolean
        Public MB_ImageBorderSize, MB_ButtonBorderWidth, MB_BorderWidth As Integer
        Public MB_ImageBorderStyle, MB_ButtonBorderStyle, MB_BorderStyle As BorderStyle

        ''' <summary>Enables or disables every web control of the page; the box's own buttons are
        ''' plain inputs and stay clickable.</summary>
        Public Sub SetEnabledAll(ByVal enabled As Boolean, ByVal parent As Control)
            For Each c As Control In parent.Controls
                If TypeOf c Is WebControl Then CType(c, WebControl).Enabled = enabled
                SetEnabledAll(enabled, c)
            Next
        End Sub

        Private Shared Function Css(ByVal c As Color) As String
            Return ColorTranslator.ToHtml(c)
        End Function

        Private Shared Function Border(ByVal width As Integer, ByVal style As BorderStyle, ByVal c As Color) As String
            Return "border:" & width & "px " & style.ToString().ToLower() & " " & Css(c) & ";"
        End Function

        Private Shared Function Bold(ByVal b As Boolean) As String
            Return If(b, "font-weight:bold;", "")
        End Function

        Private Function Button(ByVal id As String, ByVal text As String) As String
            Return "<input type=""submit"" name=""" & HttpUtility.HtmlAttributeEncode(id) & """ value=""" & _
                HttpUtility.HtmlAttributeEncode(text) & """ style=""width:" & MB_ButtonWidth & "px;background-color:" & _
                Css(MB_ButtonBackColor) & ";color:" & Css(MB_ButtonForeColor) & ";" & Bold(MB_ButtonFontBold) & _
                Border(MB_ButtonBorderWidth, MB_ButtonBorderStyle, MB_ButtonBorderColor) & """ /> "
        End Function

        Protected Overrides Sub Render(ByVal writer As HtmlTextWriter)
            writer.Write("<div style=""position:absolute;left:" & MB_Left & "px;top:" & MB_Top & "px;width:" & MB_Width & _
                "px;height:" & MB_Height & "px;background-color:" & Css(MB_BoxColor) & ";box-shadow:8px 8px " & _
                Css(MB_BoxShadowColor) & ";" & Border(MB_BorderWidth, MB_BorderStyle, MB_BorderColor) & """>")
            writer.Write("<div style=""background-color:" & Css(MB_TitleBarColor) & ";color:" & Css(MB_TitleFontColor) & _
                ";font-family:" & MB_TitleFontName & ";" & Bold(MB_TitleFontBold) & """>" & HttpUtility.HtmlEncode(MB_Title) & "</div>")
            writer.Write("<p><img src=""" & HttpUtility.HtmlAttributeEncode(MB_Image) & """ alt="""" style=""" & _
                Border(MB_ImageBorderSize, MB_ImageBorderStyle, MB_ImageBorderColor) & "vertical-align:middle"" /> " & _
                "<span style=""font-size:" & MB_MessageFontSize & "pt"">" & HttpUtility.HtmlEncode(MB_Message) & "</span></p><p>")
            writer.Write(Button(MB_IDYes, MB_ButtonYesText))
            If MB_Button >= 2 Then writer.Write(Button(MB_IDNo, MB_ButtonNoText))
            If MB_Button >= 3 Then writer.Write(Button(MB_IDCancel, MB_ButtonCancelText))
            writer.Write("</p></div>")
        End Sub
    End Class
End Namespace

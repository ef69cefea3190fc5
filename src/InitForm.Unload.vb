' Asks the Word and PowerPoint application objects held by WordFileTranslator and
' PowerPointTranslator to quit when this form closes.
Imports System.Diagnostics.Contracts
Imports System.Globalization.CultureInfo
Imports System.Globalization.NumberStyles
Imports System.Globalization.NumberFormatInfo
Imports System.Math
Imports System.Runtime.InteropServices.Marshal
Imports System.Security
Imports Microsoft.Win32
Imports System.Threading.Thread
Imports Newtonsoft.Json
Imports System.Web
Imports System.Windows.Forms
Imports System.Web.HttpUtility
Imports System.ComponentModel
Imports System.Drawing
Imports System.Xml.Serialization
Imports System.Xml.XPath
Imports Microsoft.CSharp
Imports System.CodeDom.Compiler
Imports System.Text.Encoding
Imports Ionic.Zip
Imports System.Management


Partial Public Class InitForm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "

#End Region

#Region "Global objects definitions"

#End Region



    ''' <summary>
    ''' Despite its name, this runs on the FormClosing event, before the form is gone.
    ''' </summary>
    Private Sub InitForm_Unload(sender As Object, e As System.EventArgs) Handles Me.FormClosing

        'Shut down the application gracefully:
        On Error Resume Next
        ' Because errors are skipped, a missing or already closed Word instance does not stop the
        ' PowerPoint quit below from running.
        WordFileTranslator.wordApp.quit()
        PowerPointTranslator.pptApp.quit()

    End Sub



End Class

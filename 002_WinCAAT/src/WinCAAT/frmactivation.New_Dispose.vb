' Builds the activation form through the designer's InitializeComponent, releases its component
' container on disposal, and keeps two HTML pages as string fields: a general welcome page and a
' greeting for surrendered-license activation.
Imports Microsoft.Win32
Imports System.Security.Cryptography
Imports system.Management
Imports Microsoft.VisualBasic
Imports System.Diagnostics
Namespace WinCAAT
Partial Public Class frmactivation
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer


    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose, and only if the designer
            ' created a container; during finalization managed objects are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Being in Finally, the base form is disposed even if releasing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub




    ''' <summary>
    ''' The XML literal's CDATA lets multi-line HTML stay unescaped; .Value returns the raw markup,
    ''' indentation included.
    ''' </summary>
    Dim WelcomeScreen As String = <a><![CDATA[<html>
        <body style="background-color:lightblue; ">
        <h2 style="font-family:verdana;font-size:25px;"><marquee>Welcome</marquee></h2>
        <p style="font-family:verdana;font-size:14px;">Thanks for using SelveTec Products.  </p>
        <p style="font-family:verdana;font-size:14px;">For Support Please contact us at <a href="mailto:support@vendor.example">support@vendor.example</a></p>
        <p style="font-family:verdana;font-size:14px;">Phone: +00-00-00000000 </p>
        <p style="font-family:verdana;font-size:14px;">For more details about us please visit.</p>
        <p style="font-family:verdana;font-size:14px;"><a href="https://vendor.example/Products/eCAAT.aspx">vendor.example/Products/eCAAT</a></p>
        </body>
        </html>]]></a>.Value

    ''' <summary>
    ''' Uses the same literal technique for a shorter page with a title, a thank-you line and an
    ''' empty paragraph.
    ''' </summary>
    Dim WelComeSurrenderLicense As String = <a><![CDATA[<html>
        <body style="background-color:lightblue; ">
        <h2 style="font-family:verdana;font-size:25px;"><marquee>Welcome to eCAAT Surrendered License Activation</marquee></h2>
        <p style="font-family:verdana;font-size:14px;">Thanks for using Surrender Options.  </p>
        <p style="font-family:verdana;font-size:14px;"></p>
        </body>
        </html>]]></a>.Value



End Class
End Namespace

' Stand-in for the WebView2 browser control (Microsoft.Web.WebView2): its Chromium runtime is a
' renderer that no machine here has. It renders nothing: it shows plainly what it is given, the
' HTML text it was handed or the text of the file it was navigated to, in a read-only text box.
Imports System.ComponentModel
Imports System.Drawing
Imports System.IO
Imports System.Threading.Tasks
Imports System.Windows.Forms

Namespace Microsoft.Web.WebView2.Core

    Public Class CoreWebView2Settings
        Public Property AreDefaultContextMenusEnabled As Boolean = True
    End Class

    Public Class CoreWebView2NewWindowRequestedEventArgs
        Inherits EventArgs
        Public Property Uri As String
        Public Property Handled As Boolean
    End Class

    Public Class CoreWebView2
        Private ReadOnly _view As TextBox

        Friend Sub New(ByVal view As TextBox)
            _view = view
        End Sub

        Public ReadOnly Property Settings As New CoreWebView2Settings()
        Public Event NewWindowRequested As EventHandler(Of CoreWebView2NewWindowRequestedEventArgs)

        ''' <summary>Shows the text of a local file (a path or a file: URI); other addresses show the address.</summary>
        Public Sub Navigate(ByVal uri As String)
            Dim strPath As String = uri
            If uri.StartsWith("file:", StringComparison.OrdinalIgnoreCase) Then strPath = New Uri(uri).LocalPath
            If File.Exists(strPath) Then
                _view.Text = File.ReadAllText(strPath)
            Else
                _view.Text = uri
            End If
        End Sub

        Public Sub NavigateToString(ByVal htmlContent As String)
            _view.Text = htmlContent
        End Sub
    End Class

End Namespace

Namespace Microsoft.Web.WebView2.WinForms

    Public Class CoreWebView2CreationProperties
    End Class

    Public Class WebView2
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly _view As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .WordWrap = False, .Dock = DockStyle.Fill}

        Public Sub New()
            Controls.Add(_view)
        End Sub

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property CreationProperties As CoreWebView2CreationProperties
        Public Property ZoomFactor As Double = 1.0R

        Public Property DefaultBackgroundColor As Color
            Get
                Return _view.BackColor
            End Get
            Set(value As Color)
                _view.BackColor = value
            End Set
        End Property

        ''' <summary>Nothing until EnsureCoreWebView2Async has run, as with the real control.</summary>
        Public ReadOnly Property CoreWebView2 As Core.CoreWebView2

        Public Function EnsureCoreWebView2Async(ByVal environment As Object) As Task
            If _CoreWebView2 Is Nothing Then _CoreWebView2 = New Core.CoreWebView2(_view)
            Return Task.FromResult(True)
        End Function

        Public Sub NavigateToString(ByVal htmlContent As String)
            CoreWebView2.NavigateToString(htmlContent)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace

' Adds COM interop types to the form so that a WebBrowser control gets a custom OLE client site
' and asks it for the download-control ambient property. The site answers with a set of DLCTL
' flags, and changing those flags notifies the control and reloads the page. The file also
' declares delegate signatures for grid-row updates and reads, keyed by row index with text and
' color values. An async initializer copies the WebView2 loader DLL that matches the process
' bitness to a common name, awaits the WebView2 core, and records each step and the outcome in
' shared status strings.
Option Explicit On
Imports System.IO
Imports System.Runtime.InteropServices

Partial Public Class frm1Files
    Inherits System.Windows.Forms.Form

#Disable Warning IDE1006 ' 命名樣式

    ''' <summary>
    ''' The GUID is what lets the cast to this interface succeed. With InterfaceIsIUnknown, calls go
    ''' by slot position, so the members must stay in this order or the wrong native method is
    ''' called.
    ''' </summary>
    <GuidAttribute("00000112-0000-0000-C000-000000000046")>
    <InterfaceTypeAttribute(ComInterfaceType.InterfaceIsIUnknown)>
    Public Interface IOleObject

        ''' <summary>
        ''' SetClientSite is the only member called in this file.
        ''' </summary>
        Sub SetClientSite(ByVal pClientSite As IOleClientSite)
        Sub GetClientSite(ByRef ppClientSite As IOleClientSite)
        Sub SetHostNames(ByVal szContainerApp As Object, ByVal szContainerObj As Object)
        Sub Close(ByVal dwSaveOption As Integer)
        Sub SetMoniker(ByVal dwWhichMoniker As Integer, ByVal pmk As Object)
        Sub GetMoniker(ByVal dwAssign As Integer, ByVal dwWhichMoniker As Integer, ByVal ppmk As Object)
        Sub InitFromData(ByVal pDataObject As System.Windows.Forms.IDataObject, ByVal fCreation As Boolean, ByVal dwReserved As Integer)
        Sub GetClipboardData(ByVal dwReserved As Integer, ByRef ppDataObject As System.Windows.Forms.IDataObject)
        Sub DoVerb(ByVal iVerb As Integer, ByVal lpmsg As Integer, ByVal pActiveSite As Object, ByVal lindex As Integer, ByVal hwndParent As Integer, ByVal lprcPosRect As Integer)
        Sub EnumVerbs(ByRef ppEnumOleVerb As Object)
        Sub Update()
        Sub IsUpToDate()
        Sub GetUserClassID(ByVal pClsid As Integer)
        Sub GetUserType(ByVal dwFormOfType As Integer, ByVal pszUserType As Integer)
        Sub SetExtent(ByVal dwDrawAspect As Integer, ByVal psizel As Integer)
        Sub GetExtent(ByVal dwDrawAspect As Integer, ByVal psizel As Integer)
        Sub Advise(ByVal pAdvSink As Object, ByVal pdwConnection As Integer)
        Sub Unadvise(ByVal dwConnection As Integer)
        Sub EnumAdvise(ByRef ppenumAdvise As Object)
        Sub GetMiscStatus(ByVal dwAspect As Integer, ByVal pdwStatus As Integer)
        Sub SetColorScheme(ByVal pLogpal As Object)
    End Interface

    ''' <summary>
    ''' COM-visible so that the browser control can call back into this site through dispatch and
    ''' read the DispId-tagged property.
    ''' </summary>
    <ComVisibleAttribute(True)>
    Public Class WebBrowserControler
        Inherits Control
        Implements IOleClientSite
        ''' <summary>
        ''' This one dispatch id is used both for the property attribute and for the change
        ''' notification, so the browser re-reads the same value it was told about.
        ''' </summary>
        Private Const DISPID_AMBIENT_DLCONTROL As Integer = (-5512)
        Private _WebBrowser As WebBrowser
        ''' <summary>
        ''' By default images, videos and background sounds are downloaded, which gives &amp;H10 Or
        ''' &amp;H20 Or &amp;H40 = &amp;H70.
        ''' </summary>
        Private _DlControl As DLCTL = DLCTL.DLIMAGES Or
                                     DLCTL.VIDEOS Or
                                     DLCTL.BGSOUNDS

        Public Sub New(ByVal WebBrowser As WebBrowser)
            _WebBrowser = WebBrowser
            ' Registers this object as the client site immediately. The cast needs the control's
            ' ActiveX object to exist already.
            CType(_WebBrowser.ActiveXInstance, IOleObject).SetClientSite(Me)

        End Sub
        ''' <summary>
        ''' The browser finds this getter by the DispId attribute, not by its name.
        ''' </summary>
        <DispId(DISPID_AMBIENT_DLCONTROL)>
        Public Function Didpid_Ambient_DlControl() As Integer
            Return CType(_DlControl, Integer)
        End Function
        Private Sub OnAmbientPropertyChange()
            ' Tells the browser that the ambient property changed so it asks for the flags again,
            ' through the Application object cast to IOleControl.
            CType(_WebBrowser.ActiveXInstance.Application, IOleControl).OnAmbientPropertyChange(DISPID_AMBIENT_DLCONTROL)
        End Sub
        ''' <summary>
        ''' Setting the value stores it first, then notifies the browser, then refreshes. If the
        ''' notification ran before the store, the browser would re-read the old flags. For example,
        ''' setting DLIMAGES Or NO_SCRIPTS gives &amp;H90: images load and scripts are blocked after
        ''' the refresh.
        ''' </summary>
        Public Property DlControl() As DLCTL
            Get
                Return _DlControl
            End Get
            Set(value As DLCTL)
                _DlControl = value
                OnAmbientPropertyChange()
                _WebBrowser.Refresh()
            End Set
        End Property
        ''' <summary>
        ''' The remaining site callbacks do nothing, and their ByRef outputs are left as Nothing.
        ''' </summary>
        Public Sub GetContainer(ByRef ppContainer As Object) Implements IOleClientSite.GetContainer
        End Sub
        Public Sub GetMoniker(dwAssign As Integer, dwWhichMoniker As Integer, ByRef ppmk As Object) Implements IOleClientSite.GetMoniker
        End Sub
        Public Sub OnShowWindow(fShow As Boolean) Implements IOleClientSite.OnShowWindow
        End Sub
        Public Sub RequestNewObjectLayout() Implements IOleClientSite.RequestNewObjectLayout
        End Sub
        Public Sub SaveObject() Implements IOleClientSite.SaveObject
        End Sub
        Public Sub ShowObject() Implements IOleClientSite.ShowObject
        End Sub
    End Class

    ''' <summary>
    ''' Used only to send OnAmbientPropertyChange. The member order must match the native slot
    ''' order.
    ''' </summary>
    <GuidAttribute("B196B288-BAB4-101A-B69C-00AA00341D07")>
    <InterfaceTypeAttribute(ComInterfaceType.InterfaceIsIUnknown)>
    Public Interface IOleControl
        Sub GetControlInfo(ByRef pCI As Object)
        Sub OnMnemonic(ByRef pMsg As Object)
        Sub OnAmbientPropertyChange(ByVal dispID As Integer)
        Sub FreezeEvents(ByVal bFreeze As Boolean)
    End Interface


    ''' <summary>
    ''' Implemented by WebBrowserControler. Implements maps members by name, so the order of the
    ''' class's methods does not matter, but the order here does.
    ''' </summary>
    <GuidAttribute("00000118-0000-0000-C000-000000000046")>
    <InterfaceTypeAttribute(ComInterfaceType.InterfaceIsIUnknown)>
    Public Interface IOleClientSite
        Sub SaveObject()
        Sub GetMoniker(dwAssign As Int32,
                   dwWhichMoniker As Int32,
                   ByRef ppmk As System.Object)
        Sub GetContainer(ByRef ppContainer As System.Object)
        Sub ShowObject()
        Sub OnShowWindow(fShow As Boolean)
        Sub RequestNewObjectLayout()
    End Interface

    ''' <summary>
    ''' Bit flags meant to be combined with Or. OFFLINEIFNOTCONNECTED and OFFLINE share one value,
    ''' so the two cannot be told apart in a combined value.
    ''' </summary>
    Enum DLCTL
        DLIMAGES = &H10
        VIDEOS = &H20
        BGSOUNDS = &H40
        NO_SCRIPTS = &H80
        NO_JAVA = &H100
        NO_RUNACTIVEXCTLS = &H200
        NO_DLACTIVEXCTLS = &H400
        DOWNLOADONLY = &H800
        NO_FRAMEDOWNLOAD = &H1000
        RESYNCHRONIZE = &H2000
        PRAGMA_NO_CACHE = &H4000
        NO_BEHAVIORS = &H8000
        NO_METACHARSET = &H10000
        URL_ENCODING_ENABLE_UTF8 = &H40000
        URL_ENCODING_DISABLE_UTF8 = &H20000
        NO_CLIENTPULL = &H20000000
        SILENT = &H40000000
        OFFLINEIFNOTCONNECTED = &H80000000
        OFFLINE = &H80000000
        FORCEOFFLINE = &H10000000
    End Enum


    ''' <summary>
    ''' Each update signature starts with the target row index and pairs each displayed text with
    ''' its color.
    ''' </summary>
    Private Delegate Sub Delegate_FilesUpdate_SpecialOperation(ByVal intRow As Integer,
                                                               ByVal strFileText As String,
                                                               ByVal strArrResultText() As String, ByVal clrlArrResultColor() As Color,
                                                               ByVal strStateText As String, ByVal clrStateColor As Color,
                                                               ByVal strBackupText As String, ByVal clrBackupColor As Color)
    Private Delegate Sub Delegate_FilesUpdate_ReplaceInformation(ByVal intRow As Integer,
                                                                 ByVal strCodePageText As String, ByVal clrCodePageColor As Color,
                                                                 ByVal strCrLfText As String, ByVal clrCrLfColor As Color,
                                                                 ByVal strArrResultText() As String, ByVal clrlArrResultColor() As Color,
                                                                 ByVal strStateText As String, ByVal clrStateColor As Color)
    Private Delegate Sub Delegate_FilesUpdate_State(ByVal intRow As Integer, ByVal strState As String, ByVal clrState As Color)
    Private Delegate Sub Delegate_FilesUpdate_StateBackup(ByVal intRow As Integer, ByVal strState As String, ByVal clrState As Color, ByVal strBackup As String, ByVal clrBackup As Color)
    Private Delegate Sub Delegate_FilesUpdate_StateCodepage(ByVal intRow As Integer, ByVal strState As String, ByVal clrState As Color, ByVal strCodePage As String, ByVal clrCodePage As Color, ByVal strCrLf As String, ByVal clrCrLf As Color)
    Private Delegate Sub Delegate_FilesUClear_ResultCodePage(ByVal intRow As Integer, ByVal strState As String, ByVal clrState As Color, ByVal strCodePage As String, ByVal clrCodePage As Color, ByVal strCrLf As String, ByVal clrCrLf As Color)

    ''' <summary>
    ''' Reads the text of the cell at the given row and column.
    ''' </summary>
    Private Delegate Function Delegate_FilesSelect_Text(ByVal intRow As Integer, ByVal intCol As Integer) As String
    Private Delegate Function Delegate_FilesSelect_FilenameSwitchOn(ByVal intRow As Integer, ByVal intCol As Integer) As String

    ''' <summary>
    ''' As an Async Sub it cannot be awaited. Callers learn the result only through
    ''' G_TssStr_BROWSER_WebView2Error and G_TssStr_BROWSER_WebView2Run, and every exception is
    ''' caught inside.
    ''' </summary>
    Private Async Sub InitializeAsync()
        Dim strRootDirectory As String = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
        Dim strWebView2LoaderDll As String = ""
        ' IntPtr.Size is 4 in a 32-bit process (4 * 8 = 32), which selects the x86 loader, and 8
        ' otherwise (8 * 8 = 64), which selects the x64 loader.
        If IntPtr.Size * 8 = 32 Then
            strWebView2LoaderDll = strRootDirectory & "\WebView2Loader-x86.dll"
        Else
            strWebView2LoaderDll = strRootDirectory & "\WebView2Loader-x64.dll"
        End If

        Try
            ' The error string names the step under way, so while the copy or the await is pending
            ' it shows where the process is. On an exception it is replaced by the exception
            ' message.
            G_TssStr_BROWSER_WebView2Error = "InitializeAsync Copy Error [" & strWebView2LoaderDll & "]"
            If IO.File.Exists(strWebView2LoaderDll) = True Then
                ' Overwrites any WebView2Loader.dll left from an earlier run.
                IO.File.Copy(strWebView2LoaderDll, strRootDirectory & "\WebView2Loader.dll", True)
            Else
                G_TssStr_BROWSER_WebView2Error = "InitializeAsync File Not Found [" & strWebView2LoaderDll & "]"
            End If
            G_TssStr_BROWSER_WebView2Error = "InitializeAsync EnsureCoreWebView2Async [" & strWebView2LoaderDll & "]"
            ' Passing Nothing uses the default WebView2 environment.
            Await WebView2.EnsureCoreWebView2Async(Nothing)
            ' Reached only when the await succeeded, so the error is cleared and the run flag is
            ' set together.
            G_TssStr_BROWSER_WebView2Error = ""
            G_TssStr_BROWSER_WebView2Run = G_TssStr_True
        Catch ex As Exception
            G_TssStr_BROWSER_WebView2Error = ex.Message
            G_TssStr_BROWSER_WebView2Run = G_TssStr_False
        End Try

    End Sub
#Enable Warning IDE1006 ' 命名樣式
End Class

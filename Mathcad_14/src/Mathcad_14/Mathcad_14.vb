Imports System.Runtime.InteropServices
Imports SldWorks
Imports SWPublished


Namespace Mathcad_14
<Guid("B4C01B4A-2FA5-4FDF-9A45-9BF5D3FE904B")> _
Partial Public Class Mathcad_14
    Implements SwAddin

    ''' <summary>
    ''' Set in ConnectToSW and cleared in DisconnectFromSW. Every method that calls it assumes
    ''' ConnectToSW has already run.
    ''' </summary>
    Public WithEvents iSwApp As SldWorks.SldWorks
    ''' <summary>
    ''' Cookie from ConnectToSW. Every menu, toolbar and callback registration passes it back to
    ''' SolidWorks.
    ''' </summary>
    Dim addinID As Integer
    ''' <summary>
    ''' Returned by AddToolbar4. RemoveToolbar2 needs this same value to remove the toolbar.
    ''' </summary>
    Dim toolbarID As Integer
    Dim iBmp As BitmapHandler
    ''' <summary>
    ''' This instance is replaced in AddPMP, so ShowPMP always uses the page built there.
    ''' </summary>
    Public ppage As New UserPMPage


#Region "Public Addin Methods"

    ' Public Sub RegisterFunction() registers this addin to run when SolidWorks
    '    starts.  This should be called from the RegisterFunction when your
    '    addin is compiled.
    <ComRegisterFunction()> _
    Public Shared Sub RegisterFunction(ByVal t As Type)
        Dim Key As Microsoft.Win32.RegistryKey
        Dim Key2 As Microsoft.Win32.RegistryKey

        Dim name As String = "SOFTWARE\SolidWorks\Addins\"
        ' The key name is the class GUID in braces. UnregisterFunction builds the same string, so
        ' the two formats must stay identical.
        Key = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(name + "{" + t.GUID.ToString + "}")
        Key.SetValue(Nothing, 0)
        Key.SetValue("Description", "Mathcad_14 description")
        Key.SetValue("Title", "Mathcad_14")

        name = "Software\SolidWorks\AddInsStartup\"
        ' The startup entry sits under the current user, while the addin entry sits under the
        ' local machine. Both use the same braced GUID.
        Key2 = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(name + "{" + t.GUID.ToString + "}")
        Key2.SetValue(Nothing, 0)
        Key.Close()
        Key2.Close()

    End Sub

    ' Public Sub UnregisterFunction() unregisters this addin.  This should be
    '    called from the UnregisterFunction when your addin is compiled.
    <ComUnregisterFunction()> _
    Public Shared Sub UnregisterFunction(ByVal t As Type)
        Dim Key As Microsoft.Win32.RegistryKey
        Dim Key2 As Microsoft.Win32.RegistryKey

        Dim name As String = "SOFTWARE\SolidWorks\Addins\"
        Key = Microsoft.Win32.Registry.LocalMachine
        ' DeleteSubKey without a flag throws if the key is absent, so unregistering twice fails
        ' here.
        Key.DeleteSubKey(name + "{" + t.GUID.ToString + "}")

        name = "Software\SolidWorks\AddInsStartup\"
        Key2 = Microsoft.Win32.Registry.CurrentUser
        ' Throws the same way if the startup key was never created or was already removed.
        Key2.DeleteSubKey(name + "{" + t.GUID.ToString + "}")

    End Sub

    ' Public Function ConnectToSW() is called when SolidWorks starts and loads
    '    this addin.  It is also where you should place any code that you wish
    '    to run when SolidWorks starts.
    Function ConnectToSW(ByVal ThisSW As Object, ByVal Cookie As Integer) As Boolean Implements SwAddin.ConnectToSW

        ' the connection object from SolidWorks
        iSwApp = ThisSW
        ' Stored before any registration below, because every one of them passes the cookie.
        addinID = Cookie

        ' AddToolbar needs this handler, so it is created first. Its temp bitmaps stay on disk
        ' until Dispose in DisconnectFromSW.
        iBmp = New BitmapHandler
        'The addin must tell SolidWorks which callback to call for each function
        '   implemented in the interface
        ' Only one Interface is implemented here, the SwAddin interface
        ' The functions that may be called by SolidWorks have to be registered.
        ' The group number MUST be 0 which is the default.  Functions you might
        ' implement include User Toolbar Callbacks and the context menu 
        iSwApp.SetAddinCallbackInfo(0, Me, addinID)

        ' Menus and toolbar require iSwApp and addinID to be set already.
        AddMenus()
        AddToolbar()

        ' Once this function has exited, SolidWorks will call GetCustomInfo so
        ' it can display information in the Tools-Add-Ins dialog.

        'add a handler for the document change event

        AttachEventHandlers()

        ' Builds the page bound to iSwApp and this addin, replacing the instance from the field
        ' initializer.
        AddPMP()

        Return True
    End Function

    ' Public Function DisconnectFromSW() is called when SolidWorks is about
    '    to unload the addin.  Place code here that you want to run before
    '    the addin is unloaded.
    Function DisconnectFromSW() As Boolean Implements SwAddin.DisconnectFromSW
        'If the addin must be disconnected from SolidWorks, then the addin
        ' should do the following:
        ' Remove all menus and toolbars it added
        RemoveMenus()
        ' Removal uses iSwApp, so these calls must come before it is set to Nothing.
        RemoveToolbar()
        DetachEventHandlers()
        RemovePMP()
        ' Deletes the temporary toolbar bitmap files written in AddToolbar.
        iBmp.Dispose()
        'Set all variables used to Nothing, this is VERY IMPORTANT
        iSwApp = Nothing
        ' Runs after iSwApp is cleared, so objects reachable only through it can be collected.
        GC.Collect()
        Return True
    End Function

    Sub AddMenus()
        Dim menuId As Integer
        ' The no-document menu uses 3. The other menus use 6 or 5, as chosen below.
        Dim position As Integer = 3

        'default menu when no documents are open
        menuId = SwConst.swDocumentTypes_e.swDocNONE
        iSwApp.AddMenu(menuId, "Mathcad_14", position)
        iSwApp.AddMenuItem2(menuId, addinID, "Mathcad@Mathcad_14", -1, "ShowPMP", "PMPEnable", "Displays the Property ManagerPage")

        position = 6

        ' 5 is used only when a document is active and its first view is not minimized. Otherwise
        ' 6 stays.
        If Not iSwApp.ActiveDoc Is Nothing Then
            If Not iSwApp.ActiveDoc.GetFirstModelView.FrameState = SwConst.swWindowState_e.swWindowMinimized Then
                position = 5
            End If
        End If

        'default menu for parts
        menuId = SwConst.swDocumentTypes_e.swDocPART
        iSwApp.AddMenu(menuId, "Mathcad_14", position)
        ' Each item names its callback and enable function as strings. Renaming MenuCallback,
        ' MenuEnable, ShowPMP or PMPEnable breaks these items.
        iSwApp.AddMenuItem2(menuId, addinID, " ", -1, "MenuCallback", "MenuEnable", "hint hint")
        iSwApp.AddMenuItem2(menuId, addinID, "Mathcad@Mathcad_14", -1, "ShowPMP", "PMPEnable", "Displays the Property ManagerPage")

        'default menu for assemblies
        menuId = SwConst.swDocumentTypes_e.swDocASSEMBLY
        iSwApp.AddMenu(menuId, "Mathcad_14", position)
        iSwApp.AddMenuItem2(menuId, addinID, " ", -1, "MenuCallback", "MenuEnable", "hint hint")
        iSwApp.AddMenuItem2(menuId, addinID, "Mathcad@Mathcad_14", -1, "ShowPMP", "PMPEnable", "Displays the Property ManagerPage")

        'default menu for drawings
        menuId = SwConst.swDocumentTypes_e.swDocDRAWING
        iSwApp.AddMenu(menuId, "Mathcad_14", position)
        iSwApp.AddMenuItem2(menuId, addinID, " ", -1, "MenuCallback", "MenuEnable", "hint hint")
        iSwApp.AddMenuItem2(menuId, addinID, "Mathcad@Mathcad_14", -1, "ShowPMP", "PMPEnable", "Displays the Property ManagerPage")

    End Sub

    ''' <summary>
    ''' Menus are removed by the same title and document types used in AddMenus. Both places must
    ''' change together.
    ''' </summary>
    Sub RemoveMenus()
        Dim menuId As Integer

        menuId = SwConst.swDocumentTypes_e.swDocNONE
        iSwApp.RemoveMenu(menuId, "Mathcad_14", "")
        menuId = SwConst.swDocumentTypes_e.swDocPART
        iSwApp.RemoveMenu(menuId, "Mathcad_14", "")
        menuId = SwConst.swDocumentTypes_e.swDocASSEMBLY

        iSwApp.RemoveMenu(menuId, "Mathcad_14", "")
        menuId = SwConst.swDocumentTypes_e.swDocDRAWING

        iSwApp.RemoveMenu(menuId, "Mathcad_14", "")
    End Sub

    Sub AddToolbar()
        Dim Bitmap As String
        Dim bigBitmap As String
        Dim numCmds As Integer

        ' These are manifest resource names. A name that doesn't match an embedded resource fails
        ' inside CreateFileFromResourceBitmap.
        Bitmap = iBmp.CreateFileFromResourceBitmap("Mathcad_14.ToolbarSmall.bmp")
        bigBitmap = iBmp.CreateFileFromResourceBitmap("Mathcad_14.ToolbarLarge.bmp")
        ' Only command indices 0 to 2 are registered below.
        numCmds = 15
        toolbarID = iSwApp.AddToolbar4(addinID, "Mathcad_14", Bitmap, bigBitmap, 0, numCmds)

        ' The callback and enable names must match the methods ToolbarCallbackN and
        ' ToolbarEnableN.
        iSwApp.AddToolbarCommand2(addinID, toolbarID, 0, "ToolbarCallback0", "ToolbarEnable0", "Mathcad_14 Toolbar", "Press a button")
        iSwApp.AddToolbarCommand2(addinID, toolbarID, 1, "ToolbarCallback1", "ToolbarEnable1", "Mathcad_14 Toolbar", "Press a button")
        iSwApp.AddToolbarCommand2(addinID, toolbarID, 2, "ToolbarCallback2", "ToolbarEnable2", "Mathcad_14 Toolbar", "Press a button")
    End Sub

    Sub RemoveToolbar()
        iSwApp.RemoveToolbar2(addinID, toolbarID)
    End Sub

    Function AddPMP() As Boolean
        ppage = New UserPMPage
        ppage.Init(iSwApp, Me)
    End Function
    Function RemovePMP() As Boolean
        ppage = Nothing
    End Function

    Sub AttachEventHandlers()
        AttachSWEvents()
    End Sub
    Sub DetachEventHandlers()
        DetachSWEvents()
    End Sub

    Function SldWorks_ActiveDocChangeNotify() As Integer

    End Function

    Function SldWorks_DocumentLoadNotify(ByVal docTitle As String, ByVal docPath As String) As Integer

    End Function

    Function SldWorks_FileNewNotify2(ByVal newDoc As Object, _
                ByVal doctype As Integer, ByVal templateName As String) _
                As Integer

    End Function

    Function SldWorks_ActiveModelDocChangeNotify() As Integer

    End Function

#End Region

#Region "UserAddin Specific Methods"
    '
    ' NOTE!!! Tools->CustomizeSW  is where you add command buttons
    '   and menu items that will call this code.

    ' Tools - Mathcad_14 - Menu Callback
    Sub MenuCallback()
        Dim swFeatMgr As FeatureManager
        Dim swModel As ModelDoc2

        Dim templateFile As String = iSwApp.GetUserPreferenceStringValue(8)

        swModel = iSwApp.NewDocument(templateFile, 9, 0, 0)
        swModel.InsertSketch2(True)
        ' The API works in metres, so corners at 0 and 0.1 give a 100 mm square.
        swModel.SketchRectangle(0, 0, 0, 0.1, 0.1, 0.1, False)

        swFeatMgr = swModel.FeatureManager
        ' The extrusion uses the sketch opened above. A blind depth of 0.1 turns the square into a
        ' 100 x 100 x 100 mm block.
        swFeatMgr.FeatureExtrusion(True, False, False, _
            SwConst.swEndConditions_e.swEndCondBlind, _
            SwConst.swEndConditions_e.swEndCondBlind, _
            0.1, 0, False, False, False, False, 0, 0, False, _
            False, False, False, True, False, False)
    End Sub

    ' Tools->Customize...  delegates tell SolidWorks how you want
    '    your menu item to be drawn.
    Function MenuEnable() As Integer
        ' By default all menus and menu items are enabled.
        ' Return 0 to disable.
        Return 1
    End Function

    ' Tools - Mathcad_14 - Menu Callback
    Sub ShowPMP()
        ' Uses the page created in AddPMP. After RemovePMP, ppage is Nothing.
        ppage.Show()
    End Sub

    ' Tools->Customize...  delegates tell SolidWorks how you want
    '    your menu item to be drawn.
    Function PMPEnable() As Integer
        ' Enabled only while a document is open.
        If iSwApp.ActiveDoc Is Nothing Then
            ' Returning 0 greys the item out while no document is active.
            Return 0
        Else
            Return 1
        End If

    End Function

    ' Toolbar - Mathcad_14 - Toolbar Callback 0
    Sub ToolbarCallback0()
    End Sub

    ' Toolbar->Customize...  delegates tell SolidWorks how you want
    '    your toolbar item to be drawn.
    Function ToolbarEnable0() As Integer
        ' By default all toolbar commandbuttons are enabled.
        ' Return 0 to disable.
        Return 1
    End Function

    ' Toolbar - Mathcad_14 - Toolbar Callback 1
    Sub ToolbarCallback1()
    End Sub

    ' Toolbar->Customize...  delegates tell SolidWorks how you want
    '    your toolbar item to be drawn.
    Function ToolbarEnable1() As Integer
        ' By default all toolbar commandbuttons are enabled.
        ' Return 0 to disable.
        Return 1
    End Function

    ' Toolbar - Mathcad_14 - Toolbar Callback 2
    Sub ToolbarCallback2()
    End Sub

    ' Toolbar->Customize...  delegates tell SolidWorks how you want
    '    your toolbar item to be drawn.
    Function ToolbarEnable2() As Integer
        ' By default all toolbar commandbuttons are enabled.
        ' Return 0 to disable.
        Return 1
    End Function

#End Region

End Class
End Namespace

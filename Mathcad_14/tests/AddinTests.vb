Imports System.IO
Imports HostStandIn
Imports Microsoft.Win32
Imports SwConst
Imports Xunit

''' <summary>
''' The add-in's jobs, run as the host runs them: on the host stand-in, through the callback names
''' that the add-in registers.
''' </summary>
Public Class AddinTests
    ReadOnly app As New HostApp
    ReadOnly addin As New Mathcad_14.Mathcad_14.Mathcad_14

    ''' <summary>
    ''' The name must match a public parameterless method on the registered callback object, or
    ''' CallByName throws.
    ''' </summary>
    Function Callback(ByVal name As String) As Object
        Return CallByName(app.Callbacks, name, CallType.Method)
    End Function

    <Fact>
    Sub RegisterWritesBothKeysAndUnregisterDeletesThem()
        Dim t As Type = addin.GetType()
        Dim machineKey As String = "SOFTWARE\SolidWorks\Addins\{" & t.GUID.ToString & "}"
        Dim userKey As String = "Software\SolidWorks\AddInsStartup\{" & t.GUID.ToString & "}"
        ' The Finally block deletes both keys with throwOnMissing False, so a failed assertion
        ' leaves nothing behind, and after a successful unregister the cleanup does nothing.
        Try
            Mathcad_14.Mathcad_14.Mathcad_14.RegisterFunction(t)
            Using key As RegistryKey = Registry.LocalMachine.OpenSubKey(machineKey)
                Assert.Equal(0, key.GetValue(Nothing))
                Assert.Equal("Mathcad_14 description", key.GetValue("Description"))
                Assert.Equal("Mathcad_14", key.GetValue("Title"))
            End Using
            Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(userKey)
                Assert.Equal(0, key.GetValue(Nothing))
            End Using

            Mathcad_14.Mathcad_14.Mathcad_14.UnregisterFunction(t)
            Assert.Null(Registry.LocalMachine.OpenSubKey(machineKey))
            Assert.Null(Registry.CurrentUser.OpenSubKey(userKey))
            ' Both keys are already gone at this point, so a second unregister is expected to
            ' fail.
            Assert.ThrowsAny(Of Exception)(Sub() Mathcad_14.Mathcad_14.Mathcad_14.UnregisterFunction(t))
        Finally
            Registry.LocalMachine.DeleteSubKey(machineKey, False)
            Registry.CurrentUser.DeleteSubKey(userKey, False)
        End Try
    End Sub

    <Fact>
    Sub LoadAddsMenusToolbarHandlersAndPage()
        Assert.True(addin.ConnectToSW(app, 7))

        ' The add-in registers itself as the object whose methods the callback names refer to.
        Assert.Same(addin, app.Callbacks)
        Assert.Equal(New Integer() {swDocumentTypes_e.swDocNONE, swDocumentTypes_e.swDocPART, swDocumentTypes_e.swDocASSEMBLY, swDocumentTypes_e.swDocDRAWING},
                     app.Menus.Select(Function(m) m.DocType))
        ' With no document open, the three document menus sit at 6. The theory below shows them
        ' moving to 5 when the active view is not minimised.
        Assert.Equal({3, 6, 6, 6}, app.Menus.Select(Function(m) m.Position))
        Assert.All(app.Menus, Sub(m) Assert.Equal("Mathcad_14", m.Title))
        Assert.Equal({"ShowPMP"}, app.Menus(0).Items.Select(Function(i) i.Callback))
        ' The three document menus carry both items, while the first menu, for no document,
        ' carries only ShowPMP.
        Assert.All(app.Menus.Skip(1), Sub(m) Assert.Equal({"MenuCallback", "ShowPMP"}, m.Items.Select(Function(i) i.Callback)))

        Dim toolbar As Toolbar = Assert.Single(app.Toolbars)
        Assert.True(File.Exists(toolbar.SmallBitmapFile))
        Assert.True(File.Exists(toolbar.LargeBitmapFile))
        Assert.Equal({"ToolbarCallback0", "ToolbarCallback1", "ToolbarCallback2"}, toolbar.Commands.Select(Function(c) c.Callback))
        ' Invoking each toolbar callback checks only that the named method exists and runs without
        ' throwing.
        For Each command As ToolbarCommand In toolbar.Commands
            Callback(command.Callback)
        Next

        Assert.Equal({"SldWorks_ActiveDocChangeNotify", "SldWorks_DocumentLoadNotify", "SldWorks_FileNewNotify2", "SldWorks_ActiveModelDocChangeNotify"},
                     app.Handlers.Select(Function(h) h.Method.Name))
        Assert.Equal("Mathcad_14", Assert.Single(app.Pages).Title)
    End Sub

    <Fact>
    Sub UnloadRemovesEverythingAndDeletesTheBitmaps()
        addin.ConnectToSW(app, 7)
        ' The toolbar is captured before disconnecting, because the host's list is emptied and the
        ' bitmap paths would otherwise be lost.
        Dim toolbar As Toolbar = app.Toolbars(0)

        Assert.True(addin.DisconnectFromSW())

        Assert.Empty(app.Menus)
        Assert.Empty(app.Toolbars)
        Assert.Empty(app.Handlers)
        Assert.Null(addin.ppage)
        Assert.False(File.Exists(toolbar.SmallBitmapFile))
        Assert.False(File.Exists(toolbar.LargeBitmapFile))
    End Sub

    <Fact>
    Sub MenuItemBuildsA100MillimetreBlock()
        addin.ConnectToSW(app, 7)

        ' Menus(1) is the part menu, following the menu order asserted in the load test.
        Callback(app.Menus(1).Items.Single(Function(i) i.Text = " ").Callback)

        Dim doc As HostDocument = Assert.Single(app.Documents)
        Assert.Same(doc, app.ActiveDoc)
        Assert.Equal(app.Preferences(8), doc.Template)
        Dim sketch As List(Of Line) = Assert.Single(doc.Sketches)
        ' The four lines start at (0,0), (0.1,0), (0.1,0.1) and (0,0.1), which forms a 100 mm
        ' square.
        Assert.Equal({0.0, 0.1, 0.1, 0.0}, sketch.Select(Function(l) l.X1))
        Assert.Equal({0.0, 0.0, 0.1, 0.1}, sketch.Select(Function(l) l.Y1))
        Dim extrusion As Extrusion = Assert.Single(doc.Extrusions)
        ' The extrusion must reference the same sketch list, not a copy.
        Assert.Same(sketch, extrusion.Sketch)
        Assert.Equal(swEndConditions_e.swEndCondBlind, extrusion.EndCondition)
        ' A blind extrusion 0.1 m deep turns the square into a 100 mm cube.
        Assert.Equal(0.1, extrusion.Depth)
    End Sub

    <Fact>
    Sub MathcadMenuItemShowsThePage()
        addin.ConnectToSW(app, 7)

        Callback(app.Menus(1).Items.Single(Function(i) i.Text = "Mathcad@Mathcad_14").Callback)

        Assert.True(app.Pages.Single().Shown)
    End Sub

    <Fact>
    Sub EnableStatesFollowTheActiveDocument()
        addin.ConnectToSW(app, 7)
        Dim items As List(Of MenuItem) = app.Menus(1).Items

        ' Enable also holds a callback name. With no document open, the first item returns 1 and
        ' the Mathcad item returns 0.
        Assert.Equal({1, 0}, items.Select(Function(i) CInt(Callback(i.Enable))))
        ' Toolbar commands report 1 even when no document is open.
        Assert.All(app.Toolbars(0).Commands, Sub(c) Assert.Equal(1, Callback(c.Enable)))

        app.NewDocument("Part.prtdot", 0, 0, 0)
        ' Once a document is active, both items report 1.
        Assert.Equal({1, 1}, items.Select(Function(i) CInt(Callback(i.Enable))))
    End Sub

    <Theory>
    <InlineData(0, 5)>
    <InlineData(swWindowState_e.swWindowMinimized, 6)>
    Sub DocumentMenusSitAt5OnlyWhenTheActiveViewIsNotMinimised(ByVal frameState As Integer, ByVal position As Integer)
        ' The frame state is set before connecting, because menu positions are fixed when the
        ' add-in connects: state 0 gives 5, minimised gives 6.
        app.NewDocument("Part.prtdot", 0, 0, 0).GetFirstModelView().FrameState = frameState

        addin.ConnectToSW(app, 7)

        Assert.Equal({3, position, position, position}, app.Menus.Select(Function(m) m.Position))
    End Sub

    <Fact>
    Sub BitmapHandlerFailsOnAnUnknownResource()
        Using handler As New Mathcad_14.BitmapHandler
            ' An unknown resource name must make the bitmap extraction throw. Using still disposes
            ' the handler afterwards.
            Assert.ThrowsAny(Of Exception)(Function() handler.CreateFileFromResourceBitmap("Mathcad_14.Missing.bmp"))
        End Using
    End Sub

End Class

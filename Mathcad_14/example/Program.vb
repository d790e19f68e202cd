Imports HostStandIn

''' <summary>
''' Plays the host's part on the stand-in: registers and loads the add-in, clicks its part menu items
''' by the callback names that it registered, prints what the host then holds, unloads it and
''' unregisters it.
''' </summary>
Module Program

    Sub Main()
        Dim addinType As Type = GetType(Mathcad_14.Mathcad_14.Mathcad_14)
        Mathcad_14.Mathcad_14.Mathcad_14.RegisterFunction(addinType)
        Console.WriteLine("Registered {" & addinType.GUID.ToString & "}")

        Dim app As New HostApp
        Dim addin As New Mathcad_14.Mathcad_14.Mathcad_14
        Console.WriteLine("ConnectToSW: " & addin.ConnectToSW(app, 1))
        PrintHost(app)
        Console.WriteLine("PMPEnable: " & addin.PMPEnable())

        ' The part menu is chosen by document type, not by position, and its items are then
        ' matched by exact text, including the single-space one.
        Dim partMenu As Menu = app.Menus.Find(Function(m) m.DocType = SwConst.swDocumentTypes_e.swDocPART)
        For Each text As String In New String() {" ", "Mathcad@Mathcad_14"}
            Dim item As MenuItem = partMenu.Items.Find(Function(i) i.Text = text)
            Console.WriteLine("Click """ & text & """: " & item.Callback)
            ' CallByName resolves the method late on the object the add-in handed the host as
            ' callback target. Clicking " " creates the document read below, and the Mathcad item
            ' shows the page whose state is printed later.
            CallByName(app.Callbacks, item.Callback, CallType.Method)
        Next
        For Each command As ToolbarCommand In app.Toolbars(0).Commands
            Console.WriteLine("Click toolbar button " & command.Index & ": " & command.Callback)
            CallByName(app.Callbacks, command.Callback, CallType.Method)
        Next

        Dim doc As HostDocument = app.Documents(0)
        Console.WriteLine("Document from " & doc.Template & ", sketch lines (mm):")
        For Each line As Line In doc.Sketches(0)
            ' Coordinates are held in metres, so scaling by 1000 gives millimetres: a 0.1 end
            ' prints as 100.
            Console.WriteLine(String.Format("  ({0}, {1}) - ({2}, {3})", line.X1 * 1000, line.Y1 * 1000, line.X2 * 1000, line.Y2 * 1000))
        Next
        Dim extrusion As Extrusion = doc.Extrusions(0)
        Console.WriteLine("Extrusion: " & extrusion.EndCondition.ToString & ", " & extrusion.Depth * 1000 & " mm")
        Console.WriteLine("Page """ & app.Pages(0).Title & """ shown: " & app.Pages(0).Shown)
        ' Printed a second time, after the page has been shown, so it can be compared with the
        ' value read right after connecting.
        Console.WriteLine("PMPEnable: " & addin.PMPEnable())

        Console.WriteLine("DisconnectFromSW: " & addin.DisconnectFromSW())
        PrintHost(app)
        Mathcad_14.Mathcad_14.Mathcad_14.UnregisterFunction(addinType)
        Console.WriteLine("Unregistered")
    End Sub

    Sub PrintHost(ByVal app As HostApp)
        For Each menu As Menu In app.Menus
            Console.WriteLine("Menu """ & menu.Title & """ for " & CType(menu.DocType, SwConst.swDocumentTypes_e).ToString & " at " & menu.Position)
            For Each item As MenuItem In menu.Items
                Console.WriteLine("  item """ & item.Text & """ -> " & item.Callback & ", " & item.Enable)
            Next
        Next
        For Each toolbar As Toolbar In app.Toolbars
            Console.WriteLine("Toolbar """ & toolbar.Title & """ " & toolbar.Id & ": " & toolbar.SmallBitmapFile & ", " & toolbar.LargeBitmapFile)
            For Each command As ToolbarCommand In toolbar.Commands
                Console.WriteLine("  command " & command.Index & " -> " & command.Callback & ", " & command.Enable)
            Next
        Next
        Console.WriteLine("Event handlers: " & app.Handlers.Count & ", pages: " & app.Pages.Count & ", documents: " & app.Documents.Count)
    End Sub

End Module

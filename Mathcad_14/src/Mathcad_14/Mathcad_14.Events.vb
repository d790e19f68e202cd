' Partial part of the add-in class that subscribes its four host event handlers to iSwApp and
' unsubscribes them. iSwApp must be set before either method runs, because AddHandler and
' RemoveHandler on a Nothing event source throw.
Namespace Mathcad_14
Partial Public Class Mathcad_14

    ''' <summary>
    ''' Hooks the four SldWorks_* functions to iSwApp's events. DetachSWEvents unhooks the same four.
    ''' </summary>
    Sub AttachSWEvents()
        AddHandler iSwApp.ActiveDocChangeNotify, AddressOf SldWorks_ActiveDocChangeNotify
        AddHandler iSwApp.DocumentLoadNotify, AddressOf SldWorks_DocumentLoadNotify
        AddHandler iSwApp.FileNewNotify2, AddressOf SldWorks_FileNewNotify2
        AddHandler iSwApp.ActiveModelDocChangeNotify, AddressOf SldWorks_ActiveModelDocChangeNotify
    End Sub

    Sub DetachSWEvents()
        ' Each RemoveHandler must name the same method as its AddHandler. Removal matches by
        ' target and method, so a mismatch leaves the handler attached without any error.
        RemoveHandler iSwApp.ActiveDocChangeNotify, AddressOf SldWorks_ActiveDocChangeNotify
        RemoveHandler iSwApp.DocumentLoadNotify, AddressOf SldWorks_DocumentLoadNotify
        RemoveHandler iSwApp.FileNewNotify2, AddressOf SldWorks_FileNewNotify2
        RemoveHandler iSwApp.ActiveModelDocChangeNotify, AddressOf SldWorks_ActiveModelDocChangeNotify
    End Sub

End Class
End Namespace

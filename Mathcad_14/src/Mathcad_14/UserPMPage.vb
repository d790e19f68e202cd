Namespace Mathcad_14
''' <summary>
''' The add-in's PropertyManager page. Init builds it through the host; ShowPMP shows it.
''' </summary>
Public Class UserPMPage
    Dim iSwApp As SldWorks.SldWorks
    Dim userAddin As Mathcad_14
    Dim page As SldWorks.PropertyManagerPage

    Sub Init(ByVal sw As SldWorks.SldWorks, ByVal addin As Mathcad_14)
        iSwApp = sw
        userAddin = addin
        page = iSwApp.CreatePropertyManagerPage("Mathcad_14")
    End Sub

    Sub Show()
        page.Show()
    End Sub

End Class
End Namespace

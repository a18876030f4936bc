' Adds one thing to the shared payments form from frmMFatturePagamenti_Modello: filling id_Schede
' at startup. The association and save overrides only call the base versions, so their results
' pass through unchanged.
Imports ns
Imports ns.Tool
Imports nsCore
Imports nsControls
Imports nsClient
Imports nsBaseLibrary.ndMessaggio
Imports nsBaseLibrary.nsMessaggio
Imports Microsoft.Office.Interop

Public Class frmMFatturePagamentiOfficina
    Inherits frmMFatturePagamenti_Modello


#Region "Dichiarazioni"

#End Region


#Region "Gestione eventi"

    Protected Overrides Sub fnInitialize()
        MyBase.fnInitialize()
        ' This runs after MyBase.fnInitialize, so the base form is fully set up before the list is
        ' loaded.
        id_Schede.setList(l.schede, True, "numero", Nothing, Nothing, False)
    End Sub


    Protected Overrides Sub fnAssocia()
        MyBase.fnAssocia()
    End Sub

    Protected Overrides Sub fnAssociaEnd()
        MyBase.fnAssociaEnd()
    End Sub


    Public Overrides Function fnSalva() As clsSalvaRis
        Dim sr As clsSalvaRis

        sr = MyBase.fnSalva()

        Return sr
    End Function


#End Region


End Class

Imports Microsoft.Practices.Unity

Public Module _Modulo
    ''' <summary>The program's Unity container: types registered at start, controls built up from it.</summary>
    Public ui As IUnityContainer = New UnityContainer

    ''' <summary>True while a designer (Visual Studio) creates the controls.</summary>
    Public ReadOnly Property ndDesignMode As Boolean
        Get
            Return ComponentModel.LicenseManager.UsageMode = ComponentModel.LicenseUsageMode.Designtime
        End Get
    End Property
End Module

Imports System.IO
Imports Mono.Data.Sqlite

''' <summary>
''' The client against a running server: the SQL Server stand-in on 127.0.0.1:14330 (that ./test.sh
''' starts), the server (nsServer) in this process on port 8095, and the
''' client started as the main form starts it, logged in as admin. The forms live on one UI thread;
''' fnUI runs a test's steps there.
''' </summary>
Public Class clsClientFixture
    Implements IDisposable

    Private _ui As Threading.Thread
    Private _form As Form

    Public Sub New()
        nsServer.modAvvio.fnAvvia()
        fnCreaSettingsMdb()
        Dim pronto As New Threading.ManualResetEvent(False)
        _ui = New Threading.Thread(Sub()
                                       _form = New Form
                                       Dim h As IntPtr = _form.Handle
                                       ' Mono posts every WindowsFormsSynchronizationContext callback (the lists' async
                                       ' refresh) through one control, made on the thread of the first control of the
                                       ' process: a test that made forms on its own thread would keep them from this one.
                                       Dim invio = GetType(WindowsFormsSynchronizationContext).GetField("invoke_control", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic)
                                       If invio IsNot Nothing Then invio.SetValue(Nothing, _form)
                                       pronto.Set()
                                       Application.Run()
                                   End Sub)
        _ui.SetApartmentState(Threading.ApartmentState.STA)
        _ui.IsBackground = True
        _ui.Start()
        pronto.WaitOne()
        fnUI(AddressOf fnAvviaClient)
    End Sub

    ''' <summary>On the UI thread: the client's start, logged in as admin (a program's fixture starts its own main form).</summary>
    Protected Overridable Sub fnAvviaClient()
        Dim frm As New frmAvvioProva
        frm.fnAvvia()
        nsClient.frmModelloAvvio.fnImpostaUtente(nsClient.frmLogin.fnVerifica("admin", "admin"))
    End Sub

    ''' <summary>Settings.mdb beside the program, as it ships: the table of the default layouts.</summary>
    Private Shared Sub fnCreaSettingsMdb()
        Dim f As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Settings.mdb")
        If File.Exists(f) Then Exit Sub
        Using cn As New SqliteConnection("Data Source=" & f)
            cn.Open()
            Using cmd = cn.CreateCommand
                cmd.CommandText = "create table settings (chiave varchar(255), valore longbinary)"
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>Runs the steps on the UI thread; an exception there is thrown here.</summary>
    Public Sub fnUI(ByVal azione As Action)
        Dim errore As Exception = Nothing
        _form.Invoke(New MethodInvoker(Sub()
                                           Try
                                               azione()
                                           Catch ex As Exception
                                               errore = ex
                                           End Try
                                       End Sub))
        If errore IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(errore).Throw()
    End Sub

    ''' <summary>The command of sql, its parameter @id being id.</summary>
    Public Shared Function fnCmd(ByVal sql As String, ByVal id As Object) As SqlClient.SqlCommand
        Dim cmd As New SqlClient.SqlCommand(sql)
        cmd.Parameters.AddWithValue("@id", id)
        Return cmd
    End Function

    ''' <summary>On the UI thread: lets the messages run until the condition holds (at most 30 s).</summary>
    Public Shared Sub fnAttendi(ByVal condizione As Func(Of Boolean))
        Dim fine As Date = Now.AddSeconds(30)
        Do Until condizione()
            If Now > fine Then Throw New TimeoutException("condizione non raggiunta")
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _form.Invoke(New MethodInvoker(Sub() Application.ExitThread()))
    End Sub
End Class

<CollectionDefinition("client")>
Public Class clsClientCollection
    Implements ICollectionFixture(Of clsClientFixture)
End Class

''' <summary>The start of the main form without the form: Unity, config, server and database.</summary>
Public Class frmAvvioProva
    Inherits nsClient.frmModelloAvvio

    Protected Overrides Sub fnRegisterType()
        MyBase.fnRegisterType()
        ns._Modulo.ui.RegisterType(Of nsClient.clsApp, clsAppProva)(New ContainerControlledLifetimeManager)
    End Sub

    Public Sub fnAvvia()
        fnRegisterType()
        fnInitializeApplicationReadConfig()
        fnInitializeApplicationConnect()
    End Sub
End Class

''' <summary>The messages to the user are recorded instead of shown; questions are answered No.</summary>
Public Class clsAppProva
    Inherits nsClient.clsApp

    Public messaggi As New List(Of String)

    Public Overrides Function msgBox(text As String, Optional tipo As nsClient.enMsgType = nsClient.enMsgType.informazione, Optional buttons As nsClient.enMsgButton = nsClient.enMsgButton.Ok) As nsClient.enMsgButton
        messaggi.Add(text)
        Return If(buttons.HasFlag(nsClient.enMsgButton.No), nsClient.enMsgButton.No, nsClient.enMsgButton.Ok)
    End Function
End Class

Imports System.Threading
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the real program on its own UI thread, as its start does: MainForm's Load runs
''' entrata.partenza. Each test hands its steps to that thread with Esegui.
''' </summary>
Public Module Programma
    Private form As MathExercises.MainForm
    Private ReadOnly pronto As New ManualResetEvent(False)

    ''' <summary>The program's window, as its own code names it.</summary>
    Public ReadOnly Property MainForm As MathExercises.MainForm
        Get
            Avvia()
            Return form
        End Get
    End Property

    Public Function Esegui(Of T)(f As Func(Of T)) As T
        Avvia()
        Return form.Invoke(f)
    End Function

    Public Sub Esegui(a As Action)
        Avvia()
        form.Invoke(a)
    End Sub

    Private Sub Avvia()
        SyncLock pronto
            If form IsNot Nothing Then Return
            Dim errore As Exception = Nothing
            Dim th As New Thread(Sub()
                                     Try
                                         form = MathExercises.My.MyProject.Forms.MainForm
                                         AddHandler form.Shown, Sub() pronto.Set()
                                         Application.Run(form)
                                     Catch ex As Exception
                                         errore = ex
                                         pronto.Set()
                                     End Try
                                 End Sub)
            th.SetApartmentState(ApartmentState.STA)
            th.IsBackground = True
            th.Start()
            If Not pronto.WaitOne(60000) Or errore IsNot Nothing Then
                form = Nothing
                pronto.Reset()
                Throw New InvalidOperationException("MainForm non si è aperta", errore)
            End If
        End SyncLock
    End Sub

    ''' <summary>Opens a screen by its number, as the menu does.</summary>
    Public Sub Apri(n As Integer)
        Esegui(Sub()
                   Game.scarica_tutto()
                   variabili_public.n_intervento = n
                   entrata.comincia()
               End Sub)
    End Sub

    ''' <summary>A press of a button, as the pupil makes it.</summary>
    Public Sub Premi(b As Button)
        Esegui(Sub() b.PerformClick())
    End Sub
End Module

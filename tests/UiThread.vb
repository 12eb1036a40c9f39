Imports System.Collections.Concurrent
Imports System.Threading

''' <summary>
''' Windows Forms under Mono keeps one message queue per thread, so every test runs its forms on
''' this one thread and pumps its messages with Pump.
''' </summary>
Public Module UiThread
    Private ReadOnly Work As New BlockingCollection(Of Action)
    Private ReadOnly Worker As Thread = StartWorker()

    Private Function StartWorker() As Thread
        Dim t As New Thread(Sub()
                                For Each a As Action In Work.GetConsumingEnumerable()
                                    a()
                                Next
                            End Sub)
        t.IsBackground = True
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        Return t
    End Function

    Public Sub Run(ByVal Body As Action)
        Dim Failure As Exception = Nothing
        Using Done As New ManualResetEventSlim
            Work.Add(Sub()
                         Try
                             Body()
                         Catch ex As Exception
                             Failure = ex
                         End Try
                         Done.Set()
                     End Sub)
            Done.Wait()
        End Using
        If Failure IsNot Nothing Then Throw New Exception(Failure.Message, Failure)
    End Sub

    ''' <summary>
    ''' Handles messages and timers until Condition holds or Milliseconds have passed.
    ''' </summary>
    Public Function Pump(ByVal Milliseconds As Integer, Optional ByVal Condition As Func(Of Boolean) = Nothing) As Boolean
        Dim Until As DateTime = Now.AddMilliseconds(Milliseconds)
        Do
            Application.DoEvents()
            If Condition IsNot Nothing AndAlso Condition() Then Return True
            Thread.Sleep(10)
        Loop While Now < Until
        Return Condition Is Nothing
    End Function

    ''' <summary>
    ''' A private or friend field of an object, read by name (a WithEvents field by its backing field).
    ''' </summary>
    Public Function FieldOf(ByVal Obj As Object, ByVal Name As String) As Object
        Dim Flags As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public
        Dim fi As Reflection.FieldInfo = If(Obj.GetType.GetField(Name, Flags), Obj.GetType.GetField("_" & Name, Flags))
        Return fi.GetValue(Obj)
    End Function

    ''' <summary>
    ''' The main form that a program's start (My.Application's OnCreateMainForm) makes.
    ''' </summary>
    Public Function MainFormOf(ByVal App As Object) As Form
        CallPrivate(App, "OnCreateMainForm")
        Return CType(App.GetType.GetProperty("MainForm", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).GetValue(App), Form)
    End Function

    ''' <summary>
    ''' Answers the next message boxes or dialogs that open, one a button text, in their order.
    ''' </summary>
    Public Sub AnswerDialogs(ParamArray ButtonTexts() As String)
        Dim Answers As New Queue(Of String)(ButtonTexts)
        Dim Answered As New List(Of Form)
        Dim t As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If f.Modal AndAlso f.Visible AndAlso Not Answered.Contains(f) Then
                                       For Each b As Button In ButtonsOf(f)
                                           If b.Text.Replace("&", "") = Answers.Peek Then
                                               Answered.Add(f)
                                               Answers.Dequeue()
                                               If Answers.Count = 0 Then t.Stop()
                                               b.PerformClick()
                                               Exit Sub
                                           End If
                                       Next
                                   End If
                               Next
                           End Sub
        t.Start()
    End Sub

    Private Function ButtonsOf(ByVal c As Control) As List(Of Button)
        Dim Result As New List(Of Button)
        For Each child As Control In c.Controls
            If TypeOf child Is Button Then Result.Add(CType(child, Button))
            Result.AddRange(ButtonsOf(child))
        Next
        Return Result
    End Function

    Public Function CallPrivate(ByVal Obj As Object, ByVal Name As String, ParamArray Args() As Object) As Object
        Return Obj.GetType.GetMethod(Name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public, Nothing, Array.ConvertAll(Args, Function(a) a.GetType), Nothing).Invoke(Obj, Args)
    End Function
End Module

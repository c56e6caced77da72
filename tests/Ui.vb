Imports System.Reflection
Imports System.Threading

' Drives the program's windows from a test: pumps messages, answers modal dialogs, reads private
' state.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module Ui

    Public Const Password As String = "admin"

    ' Pumps window messages until the condition holds (or the time is up); returns the condition.
    Public Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal timeoutMs As Integer = 5000) As Boolean
        Dim watch As Stopwatch = Stopwatch.StartNew()
        Do
            Application.DoEvents()
            If condition() Then Return True
            Thread.Sleep(20)
        Loop While watch.ElapsedMilliseconds < timeoutMs
        Return condition()
    End Function

    Public Sub Pump(ByVal ms As Integer)
        WaitFor(Function() False, ms)
    End Sub

    ' Each modal window that opens while action runs is handed to answer (once); the texts of
    ' message boxes are collected and the boxes closed.
    Public Function WithDialogs(ByVal action As Action, ByVal answer As Action(Of Form)) As List(Of String)
        Dim seen As New HashSet(Of Form)
        Dim messages As New List(Of String)
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    If Not f.Modal OrElse Not f.Visible OrElse seen.Contains(f) Then Continue For
                    seen.Add(f)
                    If f.GetType().Name = "MessageBoxForm" Then
                        messages.Add(String.Join("|", GetField(Of String)(f, "msgbox_text"), f.Text))
                        f.Close()
                    Else
                        answer(f)
                    End If
                Next
            End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Stop()
            timer.Dispose()
        End Try
        Return messages
    End Function

    ' Answers the password prompt with the given text.
    Public Function EnterPassword(ByVal text As String) As Action(Of Form)
        Return Sub(f)
                   Dim prompt As CabineTRACK_Tag_Initializer.frmEnterPassword = TryCast(f, CabineTRACK_Tag_Initializer.frmEnterPassword)
                   If prompt Is Nothing Then Return
                   prompt.txtPassword.Text = text
                   prompt.btnOK.PerformClick()
               End Sub
    End Function

    Public Function GetField(Of T)(ByVal target As Object, ByVal name As String) As T
        Dim type As Type = target.GetType()
        While type IsNot Nothing
            Dim field As FieldInfo = type.GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
            If field IsNot Nothing Then Return CType(field.GetValue(target), T)
            type = type.BaseType
        End While
        Throw New MissingFieldException(target.GetType().Name, name)
    End Function

    Public Function CallPrivate(ByVal target As Object, ByVal name As String, ParamArray args As Object()) As Object
        Return target.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, args)
    End Function
End Module

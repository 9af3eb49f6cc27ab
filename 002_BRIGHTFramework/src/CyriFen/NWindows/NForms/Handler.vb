Imports BRIGHT_Framework.NWindows.NControls
Imports BRIGHT_Framework_Lib_Log
Imports System.Drawing
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms

Namespace BRIGHT_Framework.NWindows.NForms
    ''' <summary>
    ''' Handler 
    ''' </summary>
    Public Class Handler
        ''' <summary>
        ''' One cached instance per form type. Entries are added only through mRegister, and a
        ''' disposed entry is replaced on the next mGetForm.
        ''' </summary>
        Private Shared _forms As IDictionary(Of Type, Form) = New Dictionary(Of Type, Form)
        Private Shared _closing As Boolean
        Private Shared _font As Font

        ''' <summary>
        ''' Runs once before Handler is first used, so unhandled exceptions are logged only from
        ''' then on.
        ''' </summary>
        Shared Sub New()
            AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf hOnUnhandledException
        End Sub

        ''' <summary>
        ''' log unhandled exception
        ''' </summary>
        ''' <param name="iSender"></param>
        ''' <param name="iEventArgs"></param>
        Protected Shared Sub hOnUnhandledException(ByVal iSender As Object, ByVal iEventArgs As UnhandledExceptionEventArgs)
            Dim e As Exception = DirectCast(iEventArgs.ExceptionObject, Exception)
            Log.mWrite(NEnums.EState.ERR, e)
        End Sub

        ''' <summary>
        ''' get a form by specifying the form type
        ''' </summary>
        ''' <typeparam name="GForm"></typeparam>
        ''' <returns></returns>
        Public Shared Function mGetForm(Of GForm As Form)() As GForm
            Return CType(mGetForm(GetType(GForm)), GForm)
        End Function

        ''' <summary>
        ''' return the form based on its context
        ''' </summary>
        ''' <param name="iType"></param>
        ''' <returns></returns>
        Public Shared Function mGetForm(ByVal iType As Type) As Form
            Dim IRes As Form = Nothing
            'reload form when disposed
            If _forms.ContainsKey(iType) AndAlso _forms(iType).IsDisposed Then _forms.Remove(iType)
            'form not yet created, pre load form
            If Not _forms.ContainsKey(iType) Then
                Try
                    ' The new instance is not kept here; the lookup below finds it only if its
                    ' construction called mRegister. A creation failure is logged, and rethrown when
                    ' the form was not registered.
                    Activator.CreateInstance(iType)
                Catch ex As Exception
                    Log.mWrite(NEnums.EState.ERR, "Failed loading form '" & iType.FullName & "'. " & vbNewLine & ex.ToString())
                    If Not _forms.ContainsKey(iType) Then Throw
                End Try
            End If
            'get form from list
            IRes = _forms(iType)
            Try
                ' Applied on every fetch, so a font set later through pFont reaches cached forms
                ' the next time they are requested.
                If _font IsNot Nothing Then IRes.Font = _font
            Catch ex As Exception
                Log.mWrite(NEnums.EState.ERR, "Failed setting font for form '" & iType.FullName & "'. " & vbNewLine & ex.ToString())
            End Try
            Return IRes
        End Function

        ''' <summary>
        ''' return the forms
        ''' </summary>
        ''' <returns></returns>
        Public Shared Function mGetTypes() As IList(Of Type)
            Dim IRes As IList(Of Type) = New List(Of Type)
            Try
                Dim IAssemblyList As IList(Of Assembly)
                IAssemblyList = New List(Of Assembly)
                ' When called from this assembly both entries are the same assembly, so it is
                ' added only once.
                IAssemblyList.Add(Assembly.GetCallingAssembly())
                If Not IAssemblyList.Contains(Assembly.GetExecutingAssembly()) Then IAssemblyList.Add(Assembly.GetExecutingAssembly())
                For Each LAssembly In IAssemblyList
                    Dim ILocTypeset = LAssembly.GetTypes
                    For Each IType As Type In ILocTypeset
                        ' Abstract forms are left out because Activator cannot create them.
                        If IType.IsSubclassOf(GetType(Form)) AndAlso Not IType.IsAbstract Then IRes.Add(IType)
                    Next
                Next
            Catch ex As Exception
                ' An exception ends the scan; the types found before it are still returned.
                Log.mWrite(NEnums.EState.ERR, ex)
            End Try
            Return IRes
        End Function

        ''' <summary>
        ''' preload a form 
        ''' </summary>
        ''' <param name="iBaseForm"></param>
        ''' <param name="iType"></param>
        Public Shared Sub mPreLoad(ByVal iBaseForm As Form, ByVal iType As Type)
            mGetForm(iType)
        End Sub

        ''' <summary>
        ''' mExit the application
        ''' </summary>
        Public Shared Sub mExit()
            ' Repeated or re-entrant calls do nothing. The flag is never reset, so pIsClosing
            ' stays true afterwards.
            If _closing Then Exit Sub
            _closing = True
            ' The first cached form counts as the main form and is closed only after all others.
            Dim IMainForm As Form = _forms.Values.FirstOrDefault()
            For Each IForm As Form In _forms.Values
                If IForm Is Nothing OrElse IForm Is IMainForm OrElse IForm.IsDisposed Then Continue For
                IForm.Close()
                IForm.Dispose()
            Next
            'close the main form in last place
            If IMainForm Is Nothing OrElse IMainForm.IsDisposed Then Exit Sub
            IMainForm.Close()
            IMainForm.Dispose()

        End Sub

        ''' <summary>
        ''' process pending window messages on a separate thread
        ''' </summary>
        Public Shared Sub DoEvents()
            Dim IForm As Form = mGetCurrent()
            If IForm IsNot Nothing Then
                Dim x = IForm.InvokeRequired
                If x Then IForm.Invoke(New MethodInvoker(AddressOf Application.DoEvents)) Else Application.DoEvents()
            Else
                Application.DoEvents()
            End If
            'code to do the work in another thread
            Dim doEventsThread = New Thread(New ThreadStart(AddressOf Application.DoEvents)) 'invoke the procedure wich will act as a windows message pump
            'start the thread
            doEventsThread.Start()
            'wait until the thread hangs, determined by an arbitrary timeout
            Dim blRes As Boolean = doEventsThread.Join(15000)
            'if the thread has hung, kill it, and say so
            If Not blRes Then
                Log.mWrite(NEnums.EState.ERR, "Thread blijft hangen en wordt afgesloten")
                doEventsThread.Abort()
            End If
        End Sub


        ''' <summary>
        ''' get current form that is visible
        ''' </summary>
        ''' <returns></returns>
        Public Shared Function mGetCurrent() As Form
            ' First visible form in cache order; Nothing when no form is visible.
            Return (From GForm2 As Form In _forms.Values Where GForm2.Visible Select GForm2).FirstOrDefault()
        End Function

        ''' <summary>
        ''' main form
        ''' </summary>
        ''' <returns></returns>
        Public Shared Function mGetMainForm() As Form
            ' Hidden forms count here; only disposed ones are skipped.
            Return (From GForm2 As Form In _forms.Values Where Not GForm2.IsDisposed Select GForm2).FirstOrDefault()
        End Function

        ''' <summary>
        ''' register a new handler
        ''' </summary>
        ''' <param name="iForm"></param>
        Protected Friend Shared Sub mRegister(ByVal iForm As Form)
            ' A later instance of the same type replaces the earlier one, so the cache holds only
            ' the newest.
            If Not _forms.ContainsKey(iForm.GetType) Then _forms.Add(iForm.GetType, iForm)
            _forms(iForm.GetType) = iForm
        End Sub

        ''' <summary>
        ''' indicate if the application closing
        ''' </summary>
        ''' <returns></returns>
        Public Shared ReadOnly Property pIsClosing As Boolean
            Get
                Return _closing
            End Get
        End Property

        ''' <summary>
        ''' set the font
        ''' </summary>
        ''' <returns></returns>
        Public Shared Property pFont As Font
            Get
                Return _font
            End Get
            Set(value As Font)
                _font = value
            End Set
        End Property

    End Class

End Namespace

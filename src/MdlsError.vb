''' <summary>
''' Turns runtime errors and missing input into messages for the user. Mdl_EmptyError and
''' Mdl_ToolError show a tooltip just under the control at fault, start the timer the caller passes
''' in and move focus to that control. Mdl_MSGX copies the VB Err object into the shared ErrObJ and
''' then asks Mdl_ErrorList for the message text. Mdl_ErrorList reads ErrObJ.Description, so ErrObJ
''' must be filled before it runs. When a dialog is wanted, the owner form and sender go into public
''' fields before frm_ST_Err is shown modally.
''' </summary>
Module MdlsError
    Public Dir_Error As String
    Public ErrObJ As ErrObject
    Public ErrFrm As Form
    Public MeformErr As Form
    Public ErrSender As Object
    Public ErrTXT As String

    Sub Mdl_EmptyError(ByVal ToltError As ToolTip, ByVal Textbox As Object, ByVal TimTool As Timer, ByVal LblCap As String, Optional ByVal StringMSG As String = "")
        ' Removes only the last character: Left drops it, and Right then keeps every remaining
        ' character, e.g. "Name:" becomes "Name". LblCap needs at least one character, because an
        ' empty label gives Left a length of -1, which raises an error.
        LblCap = Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Left(LblCap, Len(LblCap) - 1), Len(LblCap) - 1)
        If StringMSG = "" Then StringMSG = " لطفاً اطلاعات '" & LblCap & "' را كامل كنيد "
        ' The control is late-bound through Object; the tip sits 5 pixels in from its left edge
        ' and one full Height down, just below it.
        ToltError.Show(StringMSG, Textbox, 5, Textbox.Height)
        TimTool.Enabled = True
        ' Focus moves only when the control can take it; Mdl_ToolError calls Focus without this
        ' check.
        If Textbox.CanSelect Then Textbox.Focus()
    End Sub

    Sub Mdl_ToolError(ByVal ToltError As ToolTip, ByVal Sel As Object, ByVal TimTool As Timer, ByVal ErrorText As String)
        ToltError.Show(ErrorText, Sel, 0, Sel.Height)
        TimTool.Enabled = True
        Sel.Focus()
    End Sub

    ''' <summary>
    ''' Call this inside the error handler while Err still describes the failure. ErrorText gets the
    ''' message even when IsMSG is False; then no dialog opens and the result is DialogResult.None.
    ''' </summary>
    Function Mdl_MSGX(ByVal Meform As Form, ByVal sender As String, Optional ByVal IsMSG As Boolean = True, Optional ByRef ErrorText As String = "") As DialogResult
        ErrObJ.Number = Err.Number
        ErrObJ.Description = Err.Description
        ErrObJ.Source = Err.Source
        ErrTXT = Mdl_ErrorList(ErrObJ.Number)
        ErrorText = ErrTXT
        If IsMSG Then
            MeformErr = Meform
            ErrSender = sender
            ErrFrm = New frm_ST_Err
            Mdl_MSGX = ErrFrm.ShowDialog(Meform)
        End If
    End Function

    Function Mdl_ErrorList(ByVal errNum As String) As String
        Mdl_ErrorList = ""
        Dim Len_Compare As Integer = 20
        ' errNum is a string compared to the number 5 through late conversion. Only error 5 is
        ' split up by description; any other number gets the generic support message.
        Select Case errNum
            Case 5
                ' Compares the first 20 characters of the stored description with the first 20 of
                ' each known text. For example, "Violation of PRIMARY KEY constraint 'PK_T'"
                ' becomes "Violation of PRIMARY" and lands on the duplicate-code case. The first
                ' Case that matches wins, and an empty description falls to Case Else.
                Select Case Microsoft.VisualBasic.Left(ErrObJ.Description, Len_Compare)
                    Case Microsoft.VisualBasic.Left("DELETE statement conflicted with CO", Len_Compare)
                        Mdl_ErrorList = "اين داده مورد استفاده قرار گرفته و قابل پاك كردن نمي باشد."
                    Case Microsoft.VisualBasic.Left("Violation of PRIMARY KEY constraint", Len_Compare)
                        Mdl_ErrorList = "اين كد تكراري است لطفا كد ديگري انتخاب نمائيد."
                    Case Microsoft.VisualBasic.Left("UPDATE statement conflicted with COLUMN REFERENCE constrain", Len_Compare)
                        Mdl_ErrorList = "اين داده مورد استفاده قرار گرفته و كد قابل اصلاح نمي باشد."
                    Case Microsoft.VisualBasic.Left("A transport-level error has occurred when sending the request to the server", Len_Compare), Microsoft.VisualBasic.Left("An error has occurred while establishing a connection to the server.  When connecting to SQL Server 2005", Len_Compare)
                        Mdl_ErrorList = "اتصال به سرور قطع شده است."
                    Case Microsoft.VisualBasic.Left("SQL Server has been paused. No new connections will be allowed", Len_Compare)
                        Mdl_ErrorList = "سرويس دهنده سرور در حالت توقف قرار دارد."
                    Case Microsoft.VisualBasic.Left("Cannot bind to the property or column Sotoh on the DataSource Parameter(name) ", Len_Compare)
                        Mdl_ErrorList = "سرويس دهنده سرور در حالت توقف قرار دارد، جدول غير قابل رسم است."
                    Case Microsoft.VisualBasic.Left("ExecuteNonQuery requires an open and available Connection. The connection's current state is closed", Len_Compare)
                        Mdl_ErrorList = "سرويس دهنده سرور در حالت توقف قرار دارد."
                    Case Microsoft.VisualBasic.Left("Fill: expected a non-empty string for the SourceTable name.", Len_Compare)
                        Mdl_ErrorList = "اطلاعات ناقص مورد قبول نمي باشد."
                    Case Microsoft.VisualBasic.Left("Violation of UNIQUE KEY constraint ", Len_Compare)
                        Mdl_ErrorList = "اين كد تكراري است لطفا كد ديگري انتخاب نمائيد."
                    Case Microsoft.VisualBasic.Left("Cannot open database requested in login ", Len_Compare)
                        Mdl_ErrorList = "بانك اطلاعاتي مورد نظر شما وجود ندارد."
                    Case Microsoft.VisualBasic.Left("Login failed for user", Len_Compare)
                        Mdl_ErrorList = "نام كاربري و يا كلمه عبور بانك اطلاعاتي اشتباه است"
                    Case Microsoft.VisualBasic.Left("Cannot insert duplicate key row in object", Len_Compare)
                        Mdl_ErrorList = "اين كد تكراري است لطفا كد ديگري انتخاب نمائيد."
                    Case Else
                        Mdl_ErrorList = "خطاي ناشناخته، لطفا به واحد پشتيباني نرم افزار اطلاع دهيد"
                End Select
            Case Else

                Mdl_ErrorList = "خطاي ناشناخته، لطفا به واحد پشتيباني نرم افزار اطلاع دهيد"
        End Select
    End Function

    Structure ErrObject
        Dim Number As String
        Dim Description As String
        Dim Source As String
        Dim Time As String
        Dim UserName As String
        Dim ComputerName As String
        Dim Sender As String
        Dim Objects As String
    End Structure
End Module

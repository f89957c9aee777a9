' Replacement for the ICAOExpression library: evaluates what is typed in registered text boxes as
' arithmetic, with the registered field names usable as variables. Only the members the add-on calls.
Imports System.Collections.Generic
Imports System.Text.RegularExpressions
Imports System.Windows.Forms

Namespace ICAOExpression

    Public Class ExpressionServer

        Private Class Field
            Public Box As TextBox
            Public Name As String
            Public Value As Double
            ' The text last typed or set.
            Public Expression As String
        End Class

        Private ReadOnly m_fields As New Dictionary(Of Integer, Field)

        ' Decimals of the numbers written into the boxes.
        Public Precision As Integer
        ' While False, evaluation accepts the box as it is.
        Public Enabled As Boolean

        Public Event CircularDependency(ByRef Field As Object, ByRef UserID As Integer)
        Public Event DependentFieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String)
        Public Event DependentFieldEvaluationPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean)
        Public Event FieldEvaluatedPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean)
        Public Event FieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String)
        ' Raised by servers that support field flags; this one has none.
        Public Event FieldFlagImplemented(ByRef Field As Object, ByRef UserID As Integer, ByRef Flag As Integer)

        Public Sub AddField(ByVal objBox As TextBox, ByVal UserID As Integer, ByVal strName As String)
            m_fields(UserID) = New Field With {.Box = objBox, .Name = strName, .Expression = objBox.Text}
        End Sub

        Public Property FieldValue(ByVal UserID As Integer) As Double
            Get
                Return m_fields(UserID).Value
            End Get
            Set(ByVal NewValue As Double)
                Dim objField As Field = m_fields(UserID)
                objField.Value = NewValue
                objField.Box.Text = Math.Round(NewValue, Precision).ToString(System.Globalization.CultureInfo.InvariantCulture)
                objField.Expression = objField.Box.Text
            End Set
        End Property

        ' Editing starts from the text last typed, where the box shows the value.
        Public Sub OnFieldGotFocus(ByVal UserID As Integer)
            m_fields(UserID).Box.Text = m_fields(UserID).Expression
        End Sub

        ''' <summary>
        ''' Evaluates the box of field UserID. bAccepted comes back True when the value passed and
        ''' the handler of FieldEvaluatedPassed left ValueOK True; the value is then stored and the
        ''' fields whose expressions name this one are evaluated again.
        ''' </summary>
        Public Sub EvaluateField(ByVal UserID As Integer, ByRef bAccepted As Boolean, ByVal bDependent As Boolean)
            Dim objField As Field = m_fields(UserID)
            Dim strExpression As String = objField.Box.Text
            Dim dblValue As Double
            Dim strError As String = Nothing
            Dim bValueOK As Boolean = True

            bAccepted = True
            If Not Enabled Then Return
            objField.Expression = strExpression

            If NameIn(objField.Name, strExpression) Then
                bAccepted = False
                RaiseEvent CircularDependency(objField.Box, UserID)
                Return
            End If

            If Not Compute(strExpression, dblValue, strError) Then
                bAccepted = False
                If bDependent Then
                    RaiseEvent DependentFieldEvaluationFailed(objField.Box, UserID, strError)
                Else
                    RaiseEvent FieldEvaluationFailed(objField.Box, UserID, strError)
                End If
                Return
            End If

            If bDependent Then
                RaiseEvent DependentFieldEvaluationPassed(objField.Box, UserID, dblValue, bValueOK)
            Else
                RaiseEvent FieldEvaluatedPassed(objField.Box, UserID, dblValue, bValueOK)
            End If
            bAccepted = bValueOK
            If Not bValueOK Then Return

            FieldValue(UserID) = dblValue
            objField.Expression = strExpression

            Dim objOther As KeyValuePair(Of Integer, Field)
            For Each objOther In m_fields
                If objOther.Key <> UserID AndAlso NameIn(objField.Name, objOther.Value.Expression) Then
                    objOther.Value.Box.Text = objOther.Value.Expression
                    EvaluateField(objOther.Key, Nothing, True)
                End If
            Next objOther
        End Sub

        Private Shared Function NameIn(ByVal strName As String, ByVal strExpression As String) As Boolean
            Return Regex.IsMatch(strExpression, "\b" & Regex.Escape(strName) & "\b", RegexOptions.IgnoreCase)
        End Function

        ' Replaces each field name by its value and computes the arithmetic.
        Private Function Compute(ByVal strExpression As String, ByRef dblValue As Double, ByRef strError As String) As Boolean
            Dim objField As Field
            For Each objField In m_fields.Values
                strExpression = Regex.Replace(strExpression, "\b" & Regex.Escape(objField.Name) & "\b", _
                    "(" & objField.Value.ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ")", RegexOptions.IgnoreCase)
            Next objField
            Try
                dblValue = Convert.ToDouble(New System.Data.DataTable().Compute(strExpression, Nothing), System.Globalization.CultureInfo.InvariantCulture)
                Return True
            Catch ex As Exception
                strError = ex.Message
                Return False
            End Try
        End Function
    End Class

End Namespace

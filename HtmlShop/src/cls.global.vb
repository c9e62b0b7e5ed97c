' Holds fourteen private Object-typed fields on this partial class; they accept any value, and
' code in any declaration of the same class can read or set them.
Partial Class _System_FunctionGlobal

    Private m_State01 As Object
    Private m_State02 As Object
    Private m_State03 As Object
    Private m_State04 As Object
    Private m_State05 As Object
    Private m_State06 As Object
    Private m_State07 As Object
    Private m_State08 As Object
    Private m_State09 As Object
    Private m_State10 As Object
    Private m_State11 As Object
    Private m_State12 As Object
    Private m_State13 As Object
    Private m_State14 As Object

End Class

' Holds a user's ID, name, password field and rights; a right type is granted when its first
' listed entry has a level below 99.
Option Explicit On
Option Strict On

Public Class clsUser

    Public _ID As Decimal
    Public _sIDPassword As String
    Public _UserName As String

    Public _RightItemList As New List(Of clsUserRight)

    Public Function _HasAccess(ByVal iRightType As Integer) As Boolean

        For Each objRight As clsUserRight In Me._RightItemList
            If objRight._iRightType = iRightType Then
                ' Only the first entry of a type is checked: level 98 grants, 99 denies.
                If objRight._iLevel < 99 Then
                    Return True
                Else
                    Return False
                End If
            End If
        Next

        Return False

    End Function
End Class

' Shared application state for the to-do tray program, mostly filled by frmMain's Load handler and
' reused by its menu, timer and tray handlers.
Option Strict Off
Option Explicit On

Imports System.Reflection
Imports System.Resources
Module declares
    Public DalnonoLib As DorneZo.General.dalnonoLibrary
    Public Full As Icon
    Public Empty As Icon
    Public UserProfile As DorneZo.General.dalnonoUserSettings
    Public ToDoForm As frmTodo
    Public TodoList As New DataSet
    Public RequestProcess As String
    Public ResTxt As System.Resources.ResourceManager
    Public IsoName As String = String.Empty
    Public WithEvents NotifyIcon2 As System.Windows.Forms.NotifyIcon
End Module

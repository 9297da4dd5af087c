Imports System.Resources
Imports System.Reflection
Imports System.Windows.Forms
''' <summary>
''' Module members are shared application-wide and start as Nothing, so each must be assigned before
''' first use.
''' </summary>
Module globals
    Public ResTxt As ResourceManager                        'Textual Resources
    Public ImageResources As ResourceManager
    Public IsoName As String                                'This holds the .NET 2-letter ISO name for the language
    Public DefaultLanguage As InputLanguage                 'This holds the InputLanguage object for the language
    Public MainForm As frmMain                              'Main form's reference
    Public SplashForm As frmSplash                          'SplashForm's reference
End Module

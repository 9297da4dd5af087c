Imports Microsoft.Win32
Imports System.Resources
Imports System.Reflection
Imports System.Web.HttpUtility
Imports DorneZo.General.dalnonoLibrary
Imports System.Windows.Forms.InputLanguage

''' <summary>
''' Members are program-wide and need no qualifier; every field but hpDALNONO stays Nothing, Autostart
''' zero, until assigned.
''' </summary>
Module declares
#Region " Deklarations "
   Public MainForm As frmMain
   Public SplashForm As frmSplash
   ''' <summary>
   ''' Single instance, created when this module first initializes.
   ''' </summary>
   Public hpDALNONO As New HelpProvider 'Hilfe-Bibliothek
   Public ImageResources As ResourceManager
   Public cmwlib As DorneZo.General.dalnonoLibrary
   Public Autostart As Integer

   Public ResTxt As ResourceManager    ' Ressouren
   Public DefaultLanguage As System.Windows.Forms.InputLanguage
   Public IsoName As String
   Public analyzecommand As String

#End Region

End Module

#Disable Warning BC42353, BC42105, BC42016, BC42314, BC42315
#Disable Warning BC42020, BC42105, BC42016
#Disable Warning BC42030

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Container for non-visual components. It starts as Nothing, so any code that disposes it has
    ''' to check for Nothing first.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Dim at class level declares Private fields. Both start as Nothing, so the splash and intro
    ''' forms must be created before any member is used.
    ''' </summary>
    Dim frmsplash As FrmSplash
    Dim frmuvod As FrmUvod
    Private drag As Boolean               ' Used for a system bar drag
    Private rs As Boolean                 ' This variable holds the current resize state of the resize label

    ''' <summary>
    ''' A pixel position pair used alongside drag and rs. Both default to 0, so they hold a
    ''' meaningful point only after being set, and they should be updated together.
    ''' </summary>
    Private mousex As Integer
    Private mousey As Integer

End Class

' Application settings with a fixed version of 1. `XmlInclude` lets XML serialization handle
' `SizeSet`.
Option Strict On

Imports System
Imports System.Drawing
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports draritro.cmnlib

<XmlInclude(GetType(SizeSet))> _
Public Class Settings
    Inherits cmnlib.SettingsBase

#Region "プロパティ"

    Public ReadOnly Property Version() As Integer
        Get
            Return 1
        End Get
    End Property

#End Region

    Public Sub New()
        ' Seeds the base with the first photo size loaded.
        MyBase.New(CType(CommonMethods.LoadPhotoSize().Items(0), SizeSetBase))
    End Sub

End Class

Imports System.Web.UI

Public Class clsUpdateInfo
  Inherits Page
   ' in this class all informations were stored, which were nessesary for the 
   ' upload / download procedure.


   Public SoftwareInfo As New SoftwareInfoClass
   ''' <summary>
   ''' The form and dictionary code reflects over these public fields. Each must stay non-Nothing,
   ''' and nested fields must be String or System.Version to be written back.
   ''' </summary>
   Public ModuleInfo As New SoftwareInfoClass
   Public DeviceInfo As New DeviceInfoClass
   Public ComputerInfo As New ComputerInfoClass
   Public WebInfo As New WebInfoClass


   ''' <summary>
   ''' Being a property, not a field, this is skipped by the reflection that builds the form.
   ''' </summary>
   Public ReadOnly Property Version() As System.Version
      Get
         Return New System.Version(1, 0, 0, 0)
      End Get
   End Property

   Public Sub New()
      SoftwareInfo.ProductVersion = New System.Version(0, 0, 0, 0)
      ModuleInfo.ProductVersion = New System.Version(0, 0, 0, 0)
      DeviceInfo.Version = New System.Version(0, 0, 0, 0)
      ComputerInfo.ProductVersion = New System.Version(0, 0, 0, 0)
   End Sub


   ''' <summary>
   ''' all Informationes must be unique and have the same type (string, system.version)
   ''' </summary>
   Public Class BasicInfoClass
      Public FileName As String
      Public ProductVersion As System.Version
      Public Title As String
   End Class


   ''' <summary>
   ''' Inherited BasicInfoClass fields are included too, e.g. "SoftwareInfo_FileName".
   ''' </summary>
   Public Class SoftwareInfoClass
      Inherits BasicInfoClass
      Public BaseDirectory As String
      Public Comments As String
      Public AssemblyVersion As System.Version

      Public History As String              ''read from Log-File
   End Class

   Public Class DeviceInfoClass
      Public Name As String
      Public Version As System.Version
      Public PersonalCode As String
      'Denomination in name for new device. unique false, in older software usual 
      Public [Class] As String
   End Class

   Public Class ComputerInfoClass
      Inherits BasicInfoClass
      Public OperatingSystem As String
      Public InternalIp As String                    ''read from Computer
   End Class

   Public Class WebInfoClass
      Public Name As String                  'read from provider
      Public Browser As String
      Public ExternalIp As String         'readfromWeb otherwise ip of Provider
   End Class

End Class

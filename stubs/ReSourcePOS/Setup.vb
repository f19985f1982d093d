' Stand-in for the POS program: its global setup and shipping setup, read from POS.ini in the
' POSData folder each time ReturnGlobal is called.
Imports System.IO

''' <summary>An address: the store's ([Store] in POS.ini) or a customer's.</summary>
Public Class AddressCls
    Public Property Name As String = ""
    Public Property Addr1 As String = ""
    Public Property Addr2 As String = ""
    Public Property Addr3 As String = ""
    Public Property CityStZIP As String = ""
    Public Property Phone As String = ""
    Public Property Email As String = ""
End Class

Public Class POSSetupCls
    ''' <summary>The folder that holds ARS.MDB and Manifest.MDB; Nothing when [Setup] Datapath is not set.</summary>
    Public Property Datapath As String
    Public Property CustomerLookupIsFront As Integer
    Public Property FoundUPSShipNo As String
    Public Property ReceiptFeedLines As Integer
    Public Property StoreAddr As AddressCls

    ''' <summary>The store's setup as POS.ini holds it now; a relative Datapath is taken from the POSData folder.</summary>
    Public Function ReturnGlobal() As POSSetupCls
        Dim setup As New POSSetupCls
        Dim dataPath As String = POSData.Setting("Setup", "Datapath")
        If dataPath <> "" Then setup.Datapath = Path.GetFullPath(POSData.FullPath(dataPath))
        setup.CustomerLookupIsFront = Val(POSData.Setting("Setup", "CustomerLookupIsFront"))
        setup.FoundUPSShipNo = POSData.Setting("Setup", "FoundUPSShipNo")
        setup.ReceiptFeedLines = Val(POSData.Setting("Setup", "ReceiptFeedLines"))
        setup.StoreAddr = New AddressCls With {
            .Name = POSData.Setting("Store", "Name"),
            .Addr1 = POSData.Setting("Store", "Addr1"),
            .Addr2 = POSData.Setting("Store", "Addr2"),
            .Addr3 = POSData.Setting("Store", "Addr3"),
            .CityStZIP = POSData.Setting("Store", "City") & ", " & POSData.Setting("Store", "State") & " " & POSData.Setting("Store", "Zip"),
            .Phone = POSData.Setting("Store", "Phone")}
        Return setup
    End Function
End Class

Public Class POSSetupClsClass
    Inherits POSSetupCls
End Class

Public Class ShipSetupCls
    Public Property RSAAssociateID As String
    Public Property DHLAccountNo As String
    Public Property DHLWebPortalID As String
    Public Property DHLWebUserName As String
    Public Property DHLWebPassword As String
    Public Property FdxAcctNo As String
    Public Property FDXGroundAcctNo As String
    Public Property StoreName As String
    Public Property StoreAddress1 As String
    Public Property StoreCity As String
    Public Property StoreState As String
    Public Property StoreZip As String
    Public Property StorePhone As String

    ''' <summary>The shipping setup as POS.ini holds it now: [Ship] accounts and the [Store] address.</summary>
    Public Function ReturnGlobal() As ShipSetupCls
        Return New ShipSetupCls With {
            .RSAAssociateID = POSData.Setting("Ship", "RSAAssociateID"),
            .DHLAccountNo = POSData.Setting("Ship", "DHLAccountNo"),
            .DHLWebPortalID = POSData.Setting("Ship", "DHLWebPortalID"),
            .DHLWebUserName = POSData.Setting("Ship", "DHLWebUserName"),
            .DHLWebPassword = POSData.Setting("Ship", "DHLWebPassword"),
            .FdxAcctNo = POSData.Setting("Ship", "FdxAcctNo"),
            .FDXGroundAcctNo = POSData.Setting("Ship", "FDXGroundAcctNo"),
            .StoreName = POSData.Setting("Store", "Name"),
            .StoreAddress1 = POSData.Setting("Store", "Addr1"),
            .StoreCity = POSData.Setting("Store", "City"),
            .StoreState = POSData.Setting("Store", "State"),
            .StoreZip = POSData.Setting("Store", "Zip"),
            .StorePhone = POSData.Setting("Store", "Phone")}
    End Function
End Class

''' <summary>
''' Builds the three tables of the inventory store and fills them with sample rows. Every member is
''' Shared, so callers use it without creating an instance.
''' </summary>
Public Class DatabaseLoader
    ''' <summary>
    ''' Defines each table column by column and calls Create on it, then seeds the data. The seeding
    ''' has to run last because its INSERT statements target the Items, Categories and Manufacturers
    ''' tables defined here.
    ''' </summary>
    Public Shared Sub CreateDatabase()
        ' Manufacturer and Category are integer columns rather than text, so each item stores a
        ' number standing for a row of the other two tables instead of repeating a name.
        Dim dtItems As New ZenteRex.CLS_DatabaseTable("Items")
        With dtItems
            .AddTextColumn("Item", 50)
            .AddTextColumn("Description", 100)
            .AddCurrencyColumn("UnitPrice")
            .AddIntegerColumn("Quantity")
            .AddIntegerColumn("Manufacturer")
            .AddTextColumn("Model", 50)
            .AddTextColumn("SerialNumber", 50)
            .AddDateColumn("PurchasedDate")
            .AddTextColumn("PurchasedFrom", 50)
            .AddDateColumn("WarrantyExpiration")
            .AddMemoColumn("WarrantyNotes")
            .AddMemoColumn("Notes")
            .AddIntegerColumn("Category")
            ' Create comes only after every column has been added, so the table is made with its
            ' full column list.
            .Create()
        End With


        ' Categories has two text columns: a 50-character name and a 100-character description.
        Dim dtCategories As New ZenteRex.CLS_DatabaseTable("Categories")
        With dtCategories
            .AddTextColumn("Category", 50)
            .AddTextColumn("Description", 100)
            .Create()
        End With


        ' Manufacturers keeps a name, a website and a description, all as text.
        Dim dtManufacturers As New ZenteRex.CLS_DatabaseTable("Manufacturers")
        With dtManufacturers
            .AddTextColumn("Name", 50)
            .AddTextColumn("Website", 100)
            .AddTextColumn("Description", 100)
            .Create()
        End With

        ' Because seeding is called from here, calling CreateDatabase a second time also issues
        ' every insert below again.
        CreateDummyData()
    End Sub
    ''' <summary>
    ''' Seeds 8 categories, 20 manufacturers and 80 items by passing plain SQL strings to DoCommand,
    ''' one statement per call.
    ''' </summary>
    Private Shared Sub CreateDummyData()
        ' Description is wrapped in brackets, the SQL way to quote an identifier, in every insert
        ' in this method.
        ZenteRex.g.Data.DoCommand("INSERT INTO Categories (Category, [Description]) VALUES ('Bathroom', 'Upstairs Bathroom')")
        ZenteRex.g.Data.DoCommand("INSERT INTO Categories (Category, [Description]) VALUES ('Living Room', ' ')")
        ZenteRex.g.Data.DoCommand("INSERT INTO Categories (Category, [Description]) VALUES ('Kitchen', 'Upstairs Bathroom')")
        ZenteRex.g.Data.DoCommand("INSERT INTO Categories (Category, [Description]) VALUES ('Bedroom 1', 'Upstairs Bathroom')")
        ZenteRex.g.Data.DoCommand("INSERT INTO Categories (Category, [Description]) VALUES ('Bedroom 2', 'Upstairs Bathroom')")
        ZenteRex.g.Data.DoCommand("INSERT INTO Categories (Category, [Description]) VALUES ('Play Room', 'Upstairs Bathroom')")
        ZenteRex.g.Data.DoCommand("INSERT INTO Categories (Category, [Description]) VALUES ('Laundry Room', 'Upstairs Bathroom')")
        ZenteRex.g.Data.DoCommand("INSERT INTO Categories (Category, [Description]) VALUES ('Garage', 'Upstairs Bathroom')")

        ' The loop counter is appended into the name text, so i = 3 gives the name 'Manufactuer
        ' 3'. Apart from that, all 20 rows carry the same description and website.
        For i As Integer = 1 To 20
            ZenteRex.g.Data.DoCommand("INSERT INTO Manufacturers (Name, [Description], Website) VALUES ('Manufactuer " & i & "', 'Dishwasher Maker', 'http://www.amana.com')")
        Next

        ' Eight loops of ten rows each follow, identical except for the final Category value,
        ' which runs from 1 to 8. Manufacturer is always 1, and item names restart at 'Item 1' in
        ' every loop, so each name appears eight times.
        For i As Integer = 1 To 10
            ' Numbers are written unquoted and dates as quoted text such as '3/1/2000', leaving
            ' the conversion of that text to a date to the database.
            ZenteRex.g.Data.DoCommand("INSERT INTO Items (Item, [Description], UnitPrice, Quantity, Manufacturer, Model, SerialNumber, PurchasedDate, PurchasedFrom, WarrantyExpiration, WarrantyNotes, Notes, Category) VALUES ('Item " & i & "', 'My Diswasher', 233.22, 1,1,'SL200', 'N33322', '3/1/2000', 'Wal Mart', '1/2/2005', 'xxx', 'xxxx', 1)")
        Next
        For i As Integer = 1 To 10
            ZenteRex.g.Data.DoCommand("INSERT INTO Items (Item, [Description], UnitPrice, Quantity, Manufacturer, Model, SerialNumber, PurchasedDate, PurchasedFrom, WarrantyExpiration, WarrantyNotes, Notes, Category) VALUES ('Item " & i & "', 'My Diswasher', 233.22, 1,1,'SL200', 'N33322', '3/1/2000', 'Wal Mart', '1/2/2005', 'xxx', 'xxxx', 2)")
        Next
        For i As Integer = 1 To 10
            ZenteRex.g.Data.DoCommand("INSERT INTO Items (Item, [Description], UnitPrice, Quantity, Manufacturer, Model, SerialNumber, PurchasedDate, PurchasedFrom, WarrantyExpiration, WarrantyNotes, Notes, Category) VALUES ('Item " & i & "', 'My Diswasher', 233.22, 1,1,'SL200', 'N33322', '3/1/2000', 'Wal Mart', '1/2/2005', 'xxx', 'xxxx', 3)")
        Next
        For i As Integer = 1 To 10
            ZenteRex.g.Data.DoCommand("INSERT INTO Items (Item, [Description], UnitPrice, Quantity, Manufacturer, Model, SerialNumber, PurchasedDate, PurchasedFrom, WarrantyExpiration, WarrantyNotes, Notes, Category) VALUES ('Item " & i & "', 'My Diswasher', 233.22, 1,1,'SL200', 'N33322', '3/1/2000', 'Wal Mart', '1/2/2005', 'xxx', 'xxxx', 4)")
        Next

        For i As Integer = 1 To 10
            ZenteRex.g.Data.DoCommand("INSERT INTO Items (Item, [Description], UnitPrice, Quantity, Manufacturer, Model, SerialNumber, PurchasedDate, PurchasedFrom, WarrantyExpiration, WarrantyNotes, Notes, Category) VALUES ('Item " & i & "', 'My Diswasher', 233.22, 1,1,'SL200', 'N33322', '3/1/2000', 'Wal Mart', '1/2/2005', 'xxx', 'xxxx', 5)")
        Next
        For i As Integer = 1 To 10
            ZenteRex.g.Data.DoCommand("INSERT INTO Items (Item, [Description], UnitPrice, Quantity, Manufacturer, Model, SerialNumber, PurchasedDate, PurchasedFrom, WarrantyExpiration, WarrantyNotes, Notes, Category) VALUES ('Item " & i & "', 'My Diswasher', 233.22, 1,1,'SL200', 'N33322', '3/1/2000', 'Wal Mart', '1/2/2005', 'xxx', 'xxxx', 6)")
        Next
        For i As Integer = 1 To 10
            ZenteRex.g.Data.DoCommand("INSERT INTO Items (Item, [Description], UnitPrice, Quantity, Manufacturer, Model, SerialNumber, PurchasedDate, PurchasedFrom, WarrantyExpiration, WarrantyNotes, Notes, Category) VALUES ('Item " & i & "', 'My Diswasher', 233.22, 1,1,'SL200', 'N33322', '3/1/2000', 'Wal Mart', '1/2/2005', 'xxx', 'xxxx', 7)")
        Next
        For i As Integer = 1 To 10
            ' The last block, with Category 8, brings the Items total to 8 × 10 = 80 rows.
            ZenteRex.g.Data.DoCommand("INSERT INTO Items (Item, [Description], UnitPrice, Quantity, Manufacturer, Model, SerialNumber, PurchasedDate, PurchasedFrom, WarrantyExpiration, WarrantyNotes, Notes, Category) VALUES ('Item " & i & "', 'My Diswasher', 233.22, 1,1,'SL200', 'N33322', '3/1/2000', 'Wal Mart', '1/2/2005', 'xxx', 'xxxx', 8)")
        Next
    End Sub

End Class

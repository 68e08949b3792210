-- The stored procedures of the SQL Server stand-in that PartsUpdate calls, in SQLite. Each begins
-- with a line "-- PROCEDURE Name" and its parameters; a call must supply exactly these. Codes and
-- descriptions are resolved to ids, an unknown one to the "none" row 1. A result set whose columns
-- are named "@..." sets those output parameters.

-- PROCEDURE Setup_IN_Get
SELECT a1.Account_Code AS Asset_Account, a2.Account_Code AS Other_COGS_Account, a3.Account_Code AS Job_COGS_Account,
  a4.Account_Code AS Service_COGS_Account, i.Item_Code AS Part_Item_Code, s.Track_Stock_Quantity, w.Warehouse_Code,
  v.Vendor_Code AS Supplier, a5.Account_Code AS Transfer_Account, a6.Account_Code AS Physical_Adjustment_Account,
  s.Allow_Negative_Qty, s.Use_Material_Handlers, s.Allow_Standard_Cost, a7.Account_Code AS PPV_Account,
  a8.Account_Code AS Std_Cost_Dir_Exp_Account, c.Description AS Costing_Method
FROM IN_Setup s
LEFT JOIN GL_Account a1 ON a1.Account_Id = s.Asset_Account_Id
LEFT JOIN GL_Account a2 ON a2.Account_Id = s.Other_COGS_Account_Id
LEFT JOIN GL_Account a3 ON a3.Account_Id = s.Job_COGS_Account_Id
LEFT JOIN GL_Account a4 ON a4.Account_Id = s.Service_COGS_Account_Id
LEFT JOIN AR_Item i ON i.Item_Id = s.Part_Item_Id
LEFT JOIN IN_Warehouse w ON w.Warehouse_Id = s.Warehouse_Id
LEFT JOIN AP_Vendor v ON v.Vendor_Id = s.Vendor_Id
LEFT JOIN GL_Account a5 ON a5.Account_Id = s.Transfer_Account_Id
LEFT JOIN GL_Account a6 ON a6.Account_Id = s.Physical_Adjustment_Account_Id
LEFT JOIN GL_Account a7 ON a7.Account_Id = s.PPV_Account_Id
LEFT JOIN GL_Account a8 ON a8.Account_Id = s.Std_Cost_Dir_Exp_Account_Id
LEFT JOIN SS_Costing_Method c ON c.Costing_Method_Id = s.Default_Costing_Method_Id
WHERE s.Setup_Id = 1;

-- PROCEDURE Part_Add @part_code @description @detail @item_code @product_line_code @unit_of_measure_code @non_value_part @purchase_cost @purchase_uom_code @purchase_description @primary_vendor_code @vendor_part @issue_uom_code @customer_equipment @service_price @service_description @sales_price @sales_description @inactive @manufacturer_code @labor_units @service_part @manufact_part_code @upc @notes @sales_part @special_order @standard_cost @ppv_account_code @dir_exp_account_code @breakout @costing_method @service_price_2 @jobusedefault @freeze_purchasing @manufacturer_warranty @shipping_weight @income_account_code @part_id
INSERT INTO IN_Part (Part_Code, Description, Detail, Item_Id, Product_Line_Id, Unit_Of_Measure_Id, Issue_UOM_Id, Purchase_UOM_Id, Manufacturer_Id,
  Non_Value_Part, Purchase_Cost, Primary_Vendor_Id, Vendor_Part, Customer_Equipment, Service_Price, Service_Description, Sales_Price,
  Sales_Description, Inactive, Purchase_Description, Labor_Units, Manufacturer_Part_Code, UPC, Notes, Service_Part, Sales_Part, Special_Order,
  Standard_Cost, PPV_Account_Id, Income_Account_Id, Dir_Expense_Account_Id, Customer_Equipment_Breakout, Costing_Method_Id, Job_Use_Default,
  Service_Price_2, Freeze_Purchasing, Manufacturer_Warranty_Id, Shipping_Weight)
VALUES (@part_code, @description, @detail,
  ifnull((SELECT Item_Id FROM AR_Item WHERE Item_Code = @item_code), 1),
  ifnull((SELECT Product_Line_Id FROM IN_Product_Line WHERE Product_Line_Code = @product_line_code), 1),
  ifnull((SELECT Unit_Of_Measure_Id FROM IN_Unit_Of_Measure WHERE Unit_Of_Measure_Code = @unit_of_measure_code), 1),
  ifnull((SELECT Unit_Of_Measure_Id FROM IN_Unit_Of_Measure WHERE Unit_Of_Measure_Code = @issue_uom_code), 1),
  ifnull((SELECT Unit_Of_Measure_Id FROM IN_Unit_Of_Measure WHERE Unit_Of_Measure_Code = @purchase_uom_code), 1),
  ifnull((SELECT Manufacturer_Id FROM IN_Manufacturer WHERE Manufacturer_Code = @manufacturer_code), 1),
  @non_value_part, @purchase_cost,
  ifnull((SELECT Vendor_Id FROM AP_Vendor WHERE Vendor_Code = @primary_vendor_code), 1),
  @vendor_part, @customer_equipment, @service_price, @service_description, @sales_price, @sales_description, @inactive,
  @purchase_description, @labor_units, @manufact_part_code, @upc, @notes, @service_part, @sales_part, @special_order,
  ifnull(CAST(nullif(@standard_cost, '') AS REAL), 0),
  ifnull((SELECT Account_Id FROM GL_Account WHERE Account_Code = @ppv_account_code), 1),
  ifnull((SELECT Account_Id FROM GL_Account WHERE Account_Code = @income_account_code), 1),
  ifnull((SELECT Account_Id FROM GL_Account WHERE Account_Code = @dir_exp_account_code), 1),
  @breakout,
  ifnull((SELECT Costing_Method_Id FROM SS_Costing_Method WHERE Description = @costing_method), 1),
  @jobusedefault, @service_price_2, @freeze_purchasing,
  ifnull((SELECT Manufacturer_Warranty_Id FROM IN_Manufacturer_Warranty WHERE Description = @manufacturer_warranty), 1),
  @shipping_weight);
SELECT last_insert_rowid() AS "@part_id";

-- PROCEDURE Part_UPD @current_code @part_code @description @detail @item_code @product_line_code @unit_of_measure_code @non_value_part @purchase_cost @purchase_uom_code @purchase_description @primary_vendor_code @vendor_part @issue_uom_code @customer_equipment @service_price @service_description @sales_price @sales_description @inactive @manufacturer_code @labor_units @service_part @manufact_part_code @upc @notes @sales_part @special_order @standard_cost @ppv_account_code @dir_exp_account_code @breakout @costing_method @service_price_2 @jobusedefault @freeze_purchasing @manufact_warranty @shipping_weight @income_account_code
UPDATE IN_Part SET Part_Code = @part_code, Description = @description, Detail = @detail,
  Item_Id = ifnull((SELECT Item_Id FROM AR_Item WHERE Item_Code = @item_code), 1),
  Product_Line_Id = ifnull((SELECT Product_Line_Id FROM IN_Product_Line WHERE Product_Line_Code = @product_line_code), 1),
  Unit_Of_Measure_Id = ifnull((SELECT Unit_Of_Measure_Id FROM IN_Unit_Of_Measure WHERE Unit_Of_Measure_Code = @unit_of_measure_code), 1),
  Issue_UOM_Id = ifnull((SELECT Unit_Of_Measure_Id FROM IN_Unit_Of_Measure WHERE Unit_Of_Measure_Code = @issue_uom_code), 1),
  Purchase_UOM_Id = ifnull((SELECT Unit_Of_Measure_Id FROM IN_Unit_Of_Measure WHERE Unit_Of_Measure_Code = @purchase_uom_code), 1),
  Manufacturer_Id = ifnull((SELECT Manufacturer_Id FROM IN_Manufacturer WHERE Manufacturer_Code = @manufacturer_code), 1),
  Non_Value_Part = @non_value_part, Purchase_Cost = @purchase_cost,
  Primary_Vendor_Id = ifnull((SELECT Vendor_Id FROM AP_Vendor WHERE Vendor_Code = @primary_vendor_code), 1),
  Vendor_Part = @vendor_part, Customer_Equipment = @customer_equipment, Service_Price = @service_price,
  Service_Description = @service_description, Sales_Price = @sales_price, Sales_Description = @sales_description, Inactive = @inactive,
  Purchase_Description = @purchase_description, Labor_Units = @labor_units, Manufacturer_Part_Code = @manufact_part_code, UPC = @upc,
  Notes = @notes, Service_Part = @service_part, Sales_Part = @sales_part, Special_Order = @special_order,
  Standard_Cost = ifnull(CAST(nullif(@standard_cost, '') AS REAL), 0),
  PPV_Account_Id = ifnull((SELECT Account_Id FROM GL_Account WHERE Account_Code = @ppv_account_code), 1),
  Income_Account_Id = ifnull((SELECT Account_Id FROM GL_Account WHERE Account_Code = @income_account_code), 1),
  Dir_Expense_Account_Id = ifnull((SELECT Account_Id FROM GL_Account WHERE Account_Code = @dir_exp_account_code), 1),
  Customer_Equipment_Breakout = @breakout,
  Costing_Method_Id = ifnull((SELECT Costing_Method_Id FROM SS_Costing_Method WHERE Description = @costing_method), Costing_Method_Id),
  Job_Use_Default = @jobusedefault, Service_Price_2 = @service_price_2, Freeze_Purchasing = @freeze_purchasing,
  Manufacturer_Warranty_Id = ifnull((SELECT Manufacturer_Warranty_Id FROM IN_Manufacturer_Warranty WHERE Description = @manufact_warranty), 1),
  Shipping_Weight = @shipping_weight
WHERE Part_Code = @current_code;

-- PROCEDURE Manufacturer_ADD @manufacturer_code @description @inactive
INSERT INTO IN_Manufacturer (Manufacturer_Code, Description, Inactive) VALUES (@manufacturer_code, @description, @inactive);

-- PROCEDURE Product_Line_ADD @product_line_code @description @inactive
INSERT INTO IN_Product_Line (Product_Line_Code, Description, Inactive) VALUES (@product_line_code, @description, @inactive);

-- PROCEDURE Inventory_ADD @warehouse_code @part_id @on_hand_new @on_hand_used @committed_qty @on_order_qty @out_for_repair @minimum_qty @maximum_qty @value_on_hand @location_1 @location_2 @location_3 @standard_cost @pending_xtfr_in @pending_xtfr_out @inventory_id
INSERT INTO IN_Inventory (Warehouse_Id, Part_Id, On_Hand_New, On_Hand_Used, Committed_Qty, On_Order_Qty, Out_For_Repair, Minimum_Qty,
  Maximum_Qty, Value_On_Hand, Location_1, Location_2, Location_3, Standard_Cost, Pending_Xtfr_In, Pending_Xtfr_Out)
VALUES ((SELECT Warehouse_Id FROM IN_Warehouse WHERE Warehouse_Code = @warehouse_code), @part_id, @on_hand_new, @on_hand_used,
  @committed_qty, @on_order_qty, @out_for_repair, @minimum_qty, @maximum_qty, @value_on_hand, @location_1, @location_2, @location_3,
  @standard_cost, @pending_xtfr_in, @pending_xtfr_out);
SELECT last_insert_rowid() AS "@inventory_id";

-- PROCEDURE Part_Supplier_ADD @part_id @vendor_code @vendor_part @cost @is_primary @list_price @quantity @description @part_supplier_id
INSERT INTO IN_Part_Supplier (Part_Id, Vendor_Id, Vendor_Part_Number, Cost, Is_Primary, List_Price, Quantity, Description)
VALUES (@part_id, (SELECT Vendor_Id FROM AP_Vendor WHERE Vendor_Code = @vendor_code), @vendor_part, @cost, @is_primary, @list_price,
  @quantity, @description);
SELECT last_insert_rowid() AS "@part_supplier_id";

-- PROCEDURE Part_UserDefs_GET @part_code
SELECT u.Part_Userdef_Id, ifnull(u1.Userdef_1_Code, '') AS Userdef_1_Code, ifnull(u2.Userdef_2_Code, '') AS Userdef_2_Code,
  ifnull(u3.Userdef_3_Code, '') AS Userdef_3_Code, u.Text1, u.Text2, u.Text3, u.Text4, u.Text5, u.Money1, u.Money2,
  u.Check1, u.Check2, u.Check3, u.Check4, u.Check5, u.Date_1, u.Date_2
FROM IN_Part_Userdef u
INNER JOIN IN_Part p ON p.Part_Id = u.Part_Id
LEFT JOIN IN_Userdef_1 u1 ON u1.Userdef_1_Id = u.Userdef_1_Id
LEFT JOIN IN_Userdef_2 u2 ON u2.Userdef_2_Id = u.Userdef_2_Id
LEFT JOIN IN_Userdef_3 u3 ON u3.Userdef_3_Id = u.Userdef_3_Id
WHERE p.Part_Code = @part_code;

-- PROCEDURE Part_UserDef_ADD @part_id @table1_code @table2_code @table3_code @text1 @text2 @text3 @text4 @text5 @money1 @money2 @check1 @check2 @check3 @check4 @check5 @date1 @date2 @part_userdef_id
INSERT INTO IN_Part_Userdef (Part_Id, Userdef_1_Id, Userdef_2_Id, Userdef_3_Id, Text1, Text2, Text3, Text4, Text5, Money1, Money2,
  Check1, Check2, Check3, Check4, Check5, Date_1, Date_2)
VALUES (@part_id,
  ifnull((SELECT Userdef_1_Id FROM IN_Userdef_1 WHERE Userdef_1_Code = @table1_code), 1),
  ifnull((SELECT Userdef_2_Id FROM IN_Userdef_2 WHERE Userdef_2_Code = @table2_code), 1),
  ifnull((SELECT Userdef_3_Id FROM IN_Userdef_3 WHERE Userdef_3_Code = @table3_code), 1),
  @text1, @text2, @text3, @text4, @text5, @money1, @money2, @check1, @check2, @check3, @check4, @check5, @date1, @date2);
SELECT last_insert_rowid() AS "@part_userdef_id";

-- PROCEDURE Part_Userdef_UPD @part_userdef_id @table1_code @table2_code @table3_code @text1 @text2 @text3 @text4 @text5 @money1 @money2 @check1 @check2 @check3 @check4 @check5 @date1 @date2
UPDATE IN_Part_Userdef SET
  Userdef_1_Id = ifnull((SELECT Userdef_1_Id FROM IN_Userdef_1 WHERE Userdef_1_Code = @table1_code), 1),
  Userdef_2_Id = ifnull((SELECT Userdef_2_Id FROM IN_Userdef_2 WHERE Userdef_2_Code = @table2_code), 1),
  Userdef_3_Id = ifnull((SELECT Userdef_3_Id FROM IN_Userdef_3 WHERE Userdef_3_Code = @table3_code), 1),
  Text1 = @text1, Text2 = @text2, Text3 = @text3, Text4 = @text4, Text5 = @text5, Money1 = @money1, Money2 = @money2,
  Check1 = @check1, Check2 = @check2, Check3 = @check3, Check4 = @check4, Check5 = @check5, Date_1 = @date1, Date_2 = @date2
WHERE Part_Userdef_Id = @part_userdef_id;

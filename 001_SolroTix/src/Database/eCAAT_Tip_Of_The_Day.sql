-- The tip database (C:\ProgramData\PRISAREX\eCAAT\eCAAT_Tip_Of_The_Day.prk) with the table and columns that
-- Frm_TipOftheDay.ShowTip_ofTheDay reads ([Sc_No] is the tip number). ThisAddIn_Startup runs it when the database is
-- missing. One Access SQL statement per ";" at a line end; lines starting with "--" are skipped.

CREATE TABLE [Tip_Of_the_Day] ([Sc_No] Long, [Tip_Name] Text(255), [Tip_Description] Memo, [Tip_of_the_Day_Example] Memo,
  [Link1] Memo, [Link2] Memo, [Tip_Location] Memo);

INSERT INTO [Tip_Of_the_Day] ([Sc_No], [Tip_Name], [Tip_Description], [Tip_of_the_Day_Example], [Link1], [Link2], [Tip_Location])
  VALUES (1, 'Tip of the Day', 'Shows one short tip at a time about a function of the add-in. Use the arrows or the number box to move between tips.', NULL, NULL, NULL, 'Help > Tip of the Day');

INSERT INTO [Tip_Of_the_Day] ([Sc_No], [Tip_Name], [Tip_Description], [Tip_of_the_Day_Example], [Link1], [Link2], [Tip_Location])
  VALUES (2, 'Classify', 'Groups the rows of a sheet by a text column and gives the count and sum of a numeric column for each group.', 'Classify invoices by Party to see the total Amount per party.', NULL, NULL, 'Analyse > Classify');

INSERT INTO [Tip_Of_the_Day] ([Sc_No], [Tip_Name], [Tip_Description], [Tip_of_the_Day_Example], [Link1], [Link2], [Tip_Location])
  VALUES (3, 'Validate Duplicates', 'Lists the rows whose values repeat in the columns you choose.', 'Find invoices entered twice with the same number and date.', NULL, NULL, 'Investigate > Validate Duplicates');

INSERT INTO [Tip_Of_the_Day] ([Sc_No], [Tip_Name], [Tip_Description], [Tip_of_the_Day_Example], [Link1], [Link2], [Tip_Location])
  VALUES (4, 'Remove Multiple Spaces', 'Replaces runs of spaces inside the selected cells with a single space.', NULL, NULL, NULL, 'Clean > Remove Multiple Spaces');

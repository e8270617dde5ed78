<?xml version="1.0" encoding="utf-8"?>
<TalbeNex>
  <ItemArray>
    <SQLServer>localhost</SQLServer>
    <DataBase>DocBase</DataBase>
  </ItemArray>
</TalbeNex>

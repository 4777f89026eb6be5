create table if not exists icitems (itemcode varchar(30), itemdesc varchar(100), itemgroup varchar(30), itemtype varchar(30));
create table if not exists icitemgroup (itemgroup varchar(30));
create table if not exists icitemType (itemType varchar(30));
create table if not exists icitemctrl (ctrlcode varchar(30), ctrldesc varchar(100));

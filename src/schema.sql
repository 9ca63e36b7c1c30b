-- The company database as the opening-stock forms use it: the columns they read and write, in
-- lower case as they bind them. expdate is yyyyMMdd text.
create table adsetup (
  brancode int not null primary key,
  icopenstck_update_allow int
);
create table adyears (
  yearid varchar(10) not null primary key,
  yearfrom date
);
create table adbranches (
  brancode int not null primary key,
  brandesc varchar(100)
);
create table icstocktypes (
  stocktypecode int not null primary key,
  stocktypedesc varchar(100)
);
create table icloca (
  brancode int not null,
  locacode int not null,
  locadesc varchar(100),
  iscancel int,
  primary key (brancode, locacode)
);
create table icitems (
  itemcode int not null primary key,
  itemdesc varchar(200),
  pkngunit varchar(20),
  itemexpiry varchar(1),
  costrate decimal(18,4)
);
create table ictran (
  brancode int,
  vochtype varchar(10),
  vochno varchar(20),
  vochdate date,
  tranno int,
  locacode int,
  itemcode int,
  pkngunit varchar(20),
  stocktypecode int,
  itembatchno varchar(50),
  mrprate decimal(18,2),
  expdate varchar(8),
  batchid varchar(50),
  sysbatchid varchar(50),
  qty decimal(18,3),
  rate decimal(18,4),
  amount decimal(18,2),
  discpct decimal(18,2),
  discamnt decimal(18,2),
  staxpct decimal(18,2),
  staxamnt decimal(18,2),
  commamnt2 decimal(18,2),
  amtbcomm2 decimal(18,2),
  netamnt decimal(18,2),
  itemconsprice decimal(18,2),
  calccost int,
  costqty decimal(18,3),
  costrate decimal(18,4),
  costamnt decimal(18,2),
  drcrtype varchar(1),
  drcrsign int,
  drqty decimal(18,3),
  crqty decimal(18,3),
  dramount decimal(18,2),
  cramount decimal(18,2),
  stcktran int,
  iscancel int
);
create table ictraninw (
  brancode int,
  itemcode int,
  itembatchno varchar(50),
  mrprate decimal(18,2),
  expdate varchar(8),
  batchid varchar(50),
  sysbatchid varchar(50),
  costqty decimal(18,3),
  costrate decimal(18,4),
  costamnt decimal(18,2),
  iscancel int
);
create table ictrancns (
  sysbatchid varchar(50),
  iscancel int
);

-- The tables of the counter sales screen. Amounts and quantities are numeric; the cancel,
-- entry and update stamps are text, as the screen writes them.

create table glaccts (
    acctcode varchar(20) primary key,
    acctdesc varchar(100)
);

create table icitemctrl (
    ctrlcode varchar(20) primary key,
    salecode varchar(20),
    iscancel numeric
);

create table icitems (
    itemcodefmt varchar(20) primary key,
    itemcode numeric,
    itemdesc varchar(100),
    pkngunit varchar(20),
    packsize varchar(20),
    saleprice numeric,
    stockpos numeric,
    costrate numeric,
    ctrlcode varchar(20),
    ctrldetl numeric,
    inactive numeric,
    iscancel numeric
);

create table glmast (
    brancode numeric,
    vochtype varchar(10),
    vochno varchar(20),
    vochdate date,
    vochtime varchar(10),
    staxinvno varchar(20),
    refno varchar(40),
    refdate date,
    slsrefno varchar(20),
    prtyname varchar(100),
    telno varchar(50),
    cnicno varchar(50),
    corrcode varchar(20),
    cartcode varchar(20),
    cartamnt numeric,
    discpct numeric,
    tdiscamnt numeric,
    staxpct numeric,
    tstaxamnt numeric,
    tamount numeric,
    tnetamnt numeric,
    cashrec numeric,
    cashret numeric,
    cardrec numeric,
    netbal numeric,
    footer1 varchar(200),
    footer2 varchar(200),
    footer3 varchar(200),
    footer4 varchar(200),
    footer5 varchar(200),
    iscancel numeric,
    cancuser varchar(20),
    cancdate varchar(20),
    entruser varchar(20),
    entrdate varchar(20),
    updtuser varchar(20),
    updtdate varchar(20),
    primary key (vochtype, vochno)
);

create table ictran (
    vochtype varchar(10),
    vochno varchar(20),
    vochdate date,
    tranno integer,
    vochtypeno numeric,
    slsrefno varchar(20),
    itemcode numeric,
    itemcodefmt varchar(20),
    qty numeric,
    slsqty numeric,
    srtqty numeric,
    balqty numeric,
    rate numeric,
    amount numeric,
    discpct numeric,
    discamnt numeric,
    staxpct numeric,
    staxamnt numeric,
    netamnt numeric,
    commpct numeric,
    commamnt numeric,
    drcrtype varchar(1),
    drcrsign numeric,
    drqty numeric,
    crqty numeric,
    dramount numeric,
    cramount numeric,
    stcktran numeric,
    calccost numeric,
    costqty numeric,
    costrate numeric,
    costamnt numeric,
    iscancel numeric
);

create table gltran (
    vochtype varchar(10),
    vochno varchar(20),
    vochdate date,
    tranno integer,
    acctcode varchar(20),
    refno varchar(40),
    remarks varchar(200),
    amount numeric,
    drcrtype varchar(1),
    iscancel numeric
);

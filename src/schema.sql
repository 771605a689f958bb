-- The two tables that Dia_担当者検索 reads: staff (担当者) and items (the names of 担当者区分).
CREATE TABLE M_09_担当者 (
    会社CD     integer NOT NULL,
    担当者CD   integer NOT NULL,
    担当者名   varchar(50),
    略称       varchar(20),
    担当者区分 integer,
    有効FLG    integer,
    削除済FLG  integer NULL
);

CREATE TABLE M_02_ITEM (
    ITEM区分  varchar(20) NOT NULL,
    ITEMCD    integer NOT NULL,
    名称      varchar(50),
    見出区分  integer,
    削除済FLG integer NULL
);

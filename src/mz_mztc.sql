-- 门诊统筹结算记录: one row per settlement; the slip reads the row whose lsh is the serial number
-- and whose zt is '0'.
CREATE TABLE [mz_mztc] (
    lsh varchar(30) NOT NULL, -- 流水号
    zt char(1) NOT NULL DEFAULT '0', -- 状态
    xm nvarchar(30), -- 姓名
    sfzh varchar(18), -- 身份证号
    grbh varchar(30), -- 个人编号
    jzrq varchar(20), -- 就诊日期
    bnbx decimal(12, 2), -- 本年报销金额
    fdx decimal(12, 2), -- 封顶线
    bcfy decimal(12, 2), -- 本次费用
    tcw decimal(12, 2), -- 统筹外费用
    ylzf decimal(12, 2), -- 乙类自付
    tcje decimal(12, 2), -- 统筹金额
    ybx decimal(12, 2), -- 应报销
    ybzlf decimal(12, 2), -- 医保诊疗费
    zlfbx decimal(12, 2), -- 诊疗费报销
    zfy decimal(12, 2), -- 自费药
    tcbx decimal(12, 2), -- 统筹报销
    zfze decimal(12, 2) -- 自付总额
);

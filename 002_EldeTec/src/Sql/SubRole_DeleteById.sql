DELETE FROM PNLFEWSUBROLE WHERE variation_id = '{0}' AND code_id = '{1}'

Name=eWebEditor
Style= (peArr:coolblue)
Style= (peArr:standard)
